' A stand-in for the Outlook host program (no COM here): the members that SendFaxFormDistriFile
' reaches late-bound, serving the contacts of the file that FAX_OUTLOOK_CONTACTS names.
' One contact a line, fields separated by ';':
'   folder;FullName;CompanyName;Department;BusinessFaxNumber;HomeFaxNumber;OtherFaxNumber
' folder is empty for the Contacts folder itself, else a subfolder path like "Customers\North".
' Lines starting with '#' are comments. Without the variable, Outlook counts as not installed.

<System.Runtime.InteropServices.ProgId("Outlook.Application")>
Public Class Application
    Private ReadOnly File As String = Environment.GetEnvironmentVariable("FAX_OUTLOOK_CONTACTS")

    Public Sub New()
        If String.IsNullOrEmpty(File) Then Throw New InvalidOperationException("Outlook is not installed (FAX_OUTLOOK_CONTACTS is not set)")
    End Sub

    Public Function GetNamespace(Type As String) As [NameSpace]
        If Type <> "MAPI" Then Throw New ArgumentException("Unknown namespace " & Type)
        Return New [NameSpace](File)
    End Function
End Class

Public Class [NameSpace]
    Private ReadOnly Contacts As New Folder("Contacts")

    Friend Sub New(File As String)
        For Each Line In IO.File.ReadAllLines(File)
            If Line.Trim() = "" OrElse Line.StartsWith("#") Then Continue For
            Dim F = (Line & ";;;;;;").Split(";"c)
            Dim Target = Contacts
            For Each Name In F(0).Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim Found = Target.Folders.Find(Function(x) x.Name = Name.Trim())
                If Found Is Nothing Then Found = New Folder(Name.Trim()) : Target.Folders.Add(Found)
                Target = Found
            Next
            Target.Items.Add(New ContactItem With {.FullName = F(1), .CompanyName = F(2), .Department = F(3),
                             .BusinessFaxNumber = F(4), .HomeFaxNumber = F(5), .OtherFaxNumber = F(6)})
        Next
    End Sub

    ' 10 is olFolderContacts, the only default folder the program asks for.
    Public Function GetDefaultFolder(FolderType As Integer) As Folder
        If FolderType <> 10 Then Throw New ArgumentException("No default folder " & FolderType)
        Return Contacts
    End Function
End Class

Public Class Folder
    Public ReadOnly Property Name As String
    Public ReadOnly Property Folders As New List(Of Folder)
    Public ReadOnly Property Items As New Items
    Public ReadOnly Property ShowAsOutlookAB As Boolean = True

    Friend Sub New(Name As String)
        Me.Name = Name
    End Sub
End Class

Public Class Items
    Inherits List(Of ContactItem)

    ' Takes a filter of the form "[Property] = 'value'".
    Public Function Restrict(Filter As String) As Items
        Dim M = Text.RegularExpressions.Regex.Match(Filter, "^\s*\[(\w+)\]\s*=\s*'(.*)'\s*$")
        If Not M.Success Then Throw New ArgumentException("Unsupported filter " & Filter)
        Dim Result As New Items
        Result.AddRange(FindAll(Function(c) CStr(CallByName(c, M.Groups(1).Value, CallType.Get)) = M.Groups(2).Value))
        Return Result
    End Function
End Class

Public Class ContactItem
    Public ReadOnly Property MessageClass As String = "IPM.Contact"
    Public Property FullName As String
    Public Property CompanyName As String
    Public Property Department As String
    Public Property BusinessFaxNumber As String
    Public Property HomeFaxNumber As String
    Public Property OtherFaxNumber As String
End Class
