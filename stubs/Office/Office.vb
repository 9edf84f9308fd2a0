' Stand-in for Office's command bars (Microsoft.Office.Core in office.dll): the menu bar that the
' add-in puts its buttons on; Office cannot be had here.
Namespace Microsoft.Office.Core

    Public Enum MsoControlType
        msoControlButton = 1
    End Enum

    Public Class CommandBars
        Private m_bars As New List(Of CommandBar)

        Friend Sub New(ParamArray names As String())
            For Each name As String In names
                Me.m_bars.Add(New CommandBar(name))
            Next
        End Sub

        Default Public ReadOnly Property Item(name As String) As CommandBar
            Get
                Dim bar As CommandBar = Me.m_bars.Find(Function(b) b.Name = name)
                If bar Is Nothing Then Throw New ArgumentException("No command bar named " & name)
                Return bar
            End Get
        End Property
    End Class

    Public Class CommandBar
        Public ReadOnly Property Name As String
        Public ReadOnly Property Controls As New CommandBarControls

        Friend Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class CommandBarControls
        Implements IEnumerable
        Private m_list As New List(Of CommandBarControl)

        ' A button unless another Type is given; the other arguments are accepted and ignored.
        Public Function Add(Optional Type As Object = Nothing, Optional Id As Object = Nothing,
                            Optional Parameter As Object = Nothing, Optional Before As Object = Nothing,
                            Optional Temporary As Object = Nothing) As CommandBarControl
            Dim ctrl As CommandBarControl
            ' Any other type gives a bare CommandBarControl, while Office would create the popup,
            ' combo box or other control that the type names.
            If Type Is Nothing OrElse TypeOf Type Is System.Reflection.Missing OrElse CInt(Type) = MsoControlType.msoControlButton Then
                ctrl = New CommandBarButton
            Else
                ctrl = New CommandBarControl
            End If
            Me.m_list.Add(ctrl)
            Return ctrl
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Me.m_list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.m_list.GetEnumerator()
        End Function
    End Class

    Public Class CommandBarControl
        Public Property Caption As String = ""
        Public Property Tag As String = ""
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl

        Public Event Click(Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

        ' What Office does when the user clicks the button.
        Public Sub Execute()
            Dim cancel As Boolean = False
            ' Only this object's handlers run, while Office raises Click on every button object
            ' that shares the clicked control's Tag.
            RaiseEvent Click(Me, cancel)
        End Sub
    End Class
End Namespace
