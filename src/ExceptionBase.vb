''' <summary>
''' アドインの例外の基底。ShowErrMsgBoxでメッセージを表示する。
''' </summary>
Friend Class ExceptionBase
    Inherits Exception

    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub

    ''' <summary>
    ''' Shows Message, which each subclass fills from a resource string, in a modal error box with
    ''' one OK button. The catch blocks in CommonBase and the wizard call this instead of
    ''' rethrowing.
    ''' </summary>
    Public Sub ShowErrMsgBox()
        MessageBox.Show(Me.Message, My.Resources.Resource.RCSTR_ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Class

Friend Class ExceptionCriticalError
    Inherits ExceptionBase
    Public Sub New(ByVal inner As Exception)
        ' The inner exception is kept as InnerException, but only the resource text is shown to
        ' the user.
        MyBase.New(My.Resources.Resource.ERR_CriticalError, inner)
    End Sub
End Class

Friend Class ExceptionPrinterRecovery
    Inherits ExceptionBase
    Public Sub New(ByVal inner As Exception)
        MyBase.New(My.Resources.Resource.ERR_PrinterRecovery, inner)
    End Sub
End Class

Friend Class ExceptionAppRestriction
    Inherits ExceptionBase
    Public Sub New()
        ' Takes no inner exception; CommonBase raises it when the sandbox check or the multi-page
        ' layout check fails.
        MyBase.New(My.Resources.Resource.ERR_AppRestriction, Nothing)
    End Sub
End Class

Friend Class ExceptionNotEvenlySpacedTextColumnsWD
    Inherits ExceptionBase
    Public Sub New(ByVal inner As Exception)
        MyBase.New(My.Resources.Resource.ERR_NotEvenlySpacedTextColumnsWD, inner)
    End Sub
End Class

Friend Class ExceptionNotEvenlySpacedTextColumnsWD2007
    Inherits ExceptionBase
    Public Sub New(ByVal inner As Exception)
        MyBase.New(My.Resources.Resource.ERR_NotEvenlySpacedTextColumnsWD2007, inner)
    End Sub
End Class

Friend Class ExceptionOrientation
    Inherits ExceptionBase
    Public Sub New()
        MyBase.New(My.Resources.Resource.ERR_Orientation, Nothing)
    End Sub
End Class
