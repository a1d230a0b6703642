#!/bin/sh
# Builds all three parts, the stand-ins in stubs/ and the tests into one folder (default out/).
set -e
cd "$(dirname "$0")"
OUT=$(mkdir -p "${OUT:-out}" && cd "${OUT:-out}" && pwd)
for p in stubs/Outlook/Outlook.vbproj Fax4WinTransmitter/src/Fax4WinTransmitter.vbproj SetSpoolerPrivileges/example/GetVersionExample.vbproj tests/Tests.vbproj; do
    dotnet build "$p" -c Release -o "$OUT" -nologo -v q -clp:ErrorsOnly
done
cp stubs/app.config "$OUT/SetSpoolerPrivileges.dll.config"
cp -r FenreNo/src/Bundles "$OUT/"
cp "FenreNo/src/Cover Page.rtf" "$OUT/" # the default cover page a new profile copies
cp "FenreNo/src/Country Codes.txt" "$OUT/" # the installed country calling codes (section "Country Codes")
mkdir -p "$OUT/Temp" # the work folder that an installation provides beside the program
CC="gcc -shared -fPIC -O1"
$CC -o "$OUT/libNorvatoClient.so" stubs/native/nc_*.c -lpthread -ltiff -lz -ldl -lm -lcurl
cp -p "$OUT/libNorvatoClient.so" "$OUT/NorvatoClient.dll" # the file About dates; the dllmap loads libNorvatoClient.so
$CC -o "$OUT/libFax4WinLocal.so" stubs/native/fax4winlocal.c -ldl
$CC -o "$OUT/libwin32.so" stubs/native/win32.c -L"$OUT" -lNorvatoClient -Wl,-rpath,'$ORIGIN' -ldl
$CC -o "$OUT/libodbc32shim.so" stubs/native/odbc32.c -lodbc
