Imports System.Reflection
Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word

' WinForms under Mono wants one thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A Word stand-in with one new A4 document, the add-in's CommonWord on it and a clean registry;
''' helpers that answer the next dialog, capture standard output and click a control.
''' </summary>
Public MustInherit Class AddInTest
    Friend ReadOnly App As New Word.Application()
    Friend ReadOnly Common As CommonWord

    Protected Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("Software\OfficeToolbar", False)
        CommonBase.PaperCalcTimeLimit = 3000
        Me.App.Documents.Add()
        Me.Common = New CommonWord(Me.App, False)
    End Sub

    ''' <summary>
    ''' Runs act on the next form that opens, from a timer that the dialog's own loop drives.
    ''' Dispose the timer where the form may never open.
    ''' </summary>
    Friend Shared Function OnNextDialog(ByVal act As Action(Of Form)) As Timer
        Dim known As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso Not known.Contains(x))
                                If f IsNot Nothing Then
                                    tm.Dispose()
                                    act(f)
                                End If
                            End Sub
        tm.Start()
        Return tm
    End Function

    Friend Shared Function Output(ByVal act As Action) As String
        Dim sw As New StringWriter()
        Dim old As TextWriter = Console.Out
        Console.SetOut(sw)
        Try
            act()
        Finally
            Console.SetOut(old)
        End Try
        Return sw.ToString()
    End Function

    Friend Shared Sub Click(ByVal ctrl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The wizard shown modeless after PrintSettingStart, as ShowPrintWizard opens it.
    ''' </summary>
    Friend Function OpenWizard(Optional ByVal recoverSetting As PrtWizSetting = Nothing) As RCD_PrintingWizard
        Me.Common.PrintSettingStart()
        Dim wiz As New RCD_PrintingWizard(Me.Common, recoverSetting)
        wiz.Show()
        Return wiz
    End Function

    Friend Shared Function CurrentPage(ByVal wiz As RCD_PrintingWizard) As UC_LayoutSettings
        Return DirectCast(wiz.RCP_Page.Controls(0), UC_LayoutSettings)
    End Function
End Class
