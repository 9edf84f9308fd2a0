' Checks the banner command and its info dialog against the Word and LPSDK stubs, each test
' starting from AddInTest's new A4 document and cleared option key. The banner tests check the
' page size and printer that CreateBanner sets. The third test stops the blink timer and steps it
' by hand, so the border's alpha values come out in a fixed order.
Imports System.Reflection
Imports Word = Microsoft.Office.Interop.Word

Public Class BannerTests
    Inherits AddInTest

    <Fact>
    Public Sub BannerMakesALandscapePageAsLongAsWordAllowsAndAsHighAsTheRoll()
        ' This must be set up before CreateBanner, because the info dialog's own loop drives the
        ' timer that answers it.
        OnNextDialog(Sub(f)
                         Dim info As BannerCreationInfo = DirectCast(f, BannerCreationInfo)
                         info.CB_NeverShow.Checked = True
                         info.Btn_OK.PerformClick()
                     End Sub)
        Me.Common.CreateBanner()

        Dim ps As Word.PageSetup = Me.App.ActiveDocument.PageSetup
        Assert.Equal(Word.WdOrientation.wdOrientLandscape, ps.Orientation)
        ' 558.7 mm is just under Word's 22-inch page limit of 558.8 mm, and 254.0 mm, the
        ' landscape height, is LF Printer 24's narrowest roll in the LPSDK stub.
        Assert.Equal(558.7, Me.App.PointsToMillimeters(ps.PageWidth), 1)
        Assert.Equal(254.0, Me.App.PointsToMillimeters(ps.PageHeight), 1)
        Assert.StartsWith("LF Printer 24 on ", Me.App.ActivePrinter)
        Assert.False(Options.ShowBannerInfo)
        ' With never-show stored, the dialog returns OK without any answer from the test.
        Assert.Equal(DialogResult.OK, New BannerCreationInfo(Me.Common).ShowDialog())
    End Sub

    <Fact>
    Public Sub BannerHeightIsClampedToWordsLargestPage()
        Options.ShowBannerInfo = False
        Me.Common.TargetPrinter = "LF Printer 44"
        Me.Common.PrintSettingEnd(False)
        Me.Common.SDKSetting.PS_RollWidthName = "1117.6 mm"
        Me.Common.CreateBanner()
        Assert.Equal(558.7, Me.App.PointsToMillimeters(Me.App.ActiveDocument.PageSetup.PageHeight), 1)
    End Sub

    <Fact>
    Public Sub BannerInfoBorderBlinksBetween255And60()
        Dim info As New BannerCreationInfo(Me.Common)
        info.Show()
        info.BlinkTimer.Enabled = False
        Dim onTick As MethodInfo = GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim alphas As New List(Of Integer)
        For ix As Integer = 1 To 10
            onTick.Invoke(info.BlinkTimer, {EventArgs.Empty})
            alphas.Add(DirectCast(info.Panel_AppealPrintWiz2007.Tag, BannerCreationInfo.BorderLabelParam).BorderColor.A)
        Next
        info.Close()
        ' Alpha falls by 25 from 255 down to 80 and is held at 60 rather than 55. It then rises
        ' again by 25, reaching 85.
        Assert.Equal({255, 230, 205, 180, 155, 130, 105, 80, 60, 85}, alphas)
    End Sub
End Class
