' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6): control arrays.
' Each array maps an index to its member and raises the member's events with the member as sender.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public MustInherit Class BaseControlArray(Of T As Class)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly members As New SortedList(Of Short, T)

        ''' <summary>
        ''' Only these six events are forwarded in this stub, and every array type gets the same set
        ''' (a ToolStripItem member forwards only Click). The VB6 compatibility library's control
        ''' arrays expose many more of their member controls' events, such as MouseDown and
        ''' DoubleClick.
        ''' </summary>
        Public Event Click As EventHandler
        Public Event CheckedChanged As EventHandler
        Public Event TextChanged As EventHandler
        Public Event Leave As EventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event KeyPress As KeyPressEventHandler

        Protected Sub New(Container As IContainer)
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        Default Public ReadOnly Property Item(Index As Short) As T
            Get
                Return members(Index)
            End Get
        End Property

        Public Sub SetIndex(o As T, Index As Short)
            members(Index) = o
            If TypeOf o Is ToolStripItem Then
                AddHandler DirectCast(CObj(o), ToolStripItem).Click, Sub(s, e) RaiseEvent Click(s, e)
                Return
            End If
            Dim c As Control = DirectCast(CObj(o), Control)
            AddHandler c.Click, Sub(s, e) RaiseEvent Click(s, e)
            AddHandler c.TextChanged, Sub(s, e) RaiseEvent TextChanged(s, e)
            AddHandler c.Leave, Sub(s, e) RaiseEvent Leave(s, e)
            AddHandler c.MouseUp, Sub(s, e) RaiseEvent MouseUp(s, e)
            AddHandler c.KeyPress, Sub(s, e) RaiseEvent KeyPress(s, e)
            If TypeOf c Is RadioButton Then AddHandler DirectCast(c, RadioButton).CheckedChanged, Sub(s, e) RaiseEvent CheckedChanged(s, e)
        End Sub

        Public Function GetIndex(o As T) As Short
            Return members.Keys(members.IndexOfValue(o))
        End Function

        Public Function Count() As Short
            Return CShort(members.Count)
        End Function

        Public Function LBound() As Short
            Return If(members.Count = 0, 0S, members.Keys(0))
        End Function

        Public Function UBound() As Short
            Return If(members.Count = 0, -1S, members.Keys(members.Count - 1))
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ButtonArray
        Inherits BaseControlArray(Of Button)
        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits BaseControlArray(Of CheckBox)
        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray(Of Label)
        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class PanelArray
        Inherits BaseControlArray(Of Panel)
        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits BaseControlArray(Of PictureBox)
        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits BaseControlArray(Of RadioButton)
        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits BaseControlArray(Of TextBox)
        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class ToolStripMenuItemArray
        Inherits BaseControlArray(Of ToolStripMenuItem)
        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class
End Namespace
