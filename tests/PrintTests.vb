' Drives the print wizard and PrintSettingStart against the Word and LPSDK stubs, reading what
' happened from the lines the stubs write to standard output. Layout turns each section's size,
' orientation, start and trays into one string, so a test can prove the document is put back
' exactly after printing. Dialogs are answered by OnNextDialog timers set up before the call that
' shows them.
Imports Word = Microsoft.Office.Interop.Word

Public Class PrintTests
    Inherits AddInTest

    Private Shared Function Layout(ByVal doc As Word.Document) As String
        Return String.Join(";", doc.Sections.Cast(Of Word.Section)().Select(
            Function(s) String.Join(",", s.PageSetup.PageWidth, s.PageSetup.PageHeight, s.PageSetup.Orientation,
                                    s.PageSetup.SectionStart, s.PageSetup.FirstPageTray, s.PageSetup.OtherPagesTray)))
    End Function

    <Fact>
    Public Sub PrintWizardPrintsThePagesChosenOnTheTargetPrinterAndRestoresTheDocument()
        Dim doc As Word.Document = Me.App.ActiveDocument
        doc.Sections.Add()
        ' The sections are made to differ: the first gets a continuous start, and both get
        ' non-default trays through the document-wide PageSetup, which writes every section. A
        ' restore that lost either difference would change the Layout string.
        doc.Sections.First.PageSetup.SectionStart = Word.WdSectionStart.wdSectionContinuous
        doc.PageSetup.FirstPageTray = Word.WdPaperTray.wdPrinterUpperBin
        doc.PageSetup.OtherPagesTray = Word.WdPaperTray.wdPrinterManualFeed
        Dim before As String = Layout(doc)
        OnNextDialog(Sub(f)
                         Dim wiz As RCD_PrintingWizard = DirectCast(f, RCD_PrintingWizard)
                         wiz.RCRB_FromTo.Checked = True
                         wiz.RCUD_From.Value = 2
                         wiz.RCUD_To.Value = 3
                         wiz.RCBTN_PRINT.PerformClick()
                     End Sub)

        Dim out As String = Output(AddressOf Me.Common.ShowPrintWizard)

        ' Both sections print at A4 with default trays, although the document had other trays.
        ' 595.3 by 841.9 points converts to 210.0 by 297.0 mm.
        Assert.Matches("PrintOut Document1 printer=LF Printer 24 on Ne\d\d: range=wdPrintFromTo from=2 to=3 sections=\[" &
                       "210.0x297.0mm wdOrientPortrait trays=wdPrinterDefaultBin/wdPrinterDefaultBin, 210.0x297.0mm", out)
        ' SetDevMode sizes are in tenths of a millimetre, as in the LPSDK stub; nup=1 is expected
        ' here even though UISettings defaults to 2.
        Assert.Contains("SetDevMode roll=254.0 mm paper=2540x3607 noEdge=False nup=1", out)
        Assert.DoesNotContain("ShowPreview", out)
        Assert.Equal(before, Layout(doc))
        ' This is the Word stub's starting printer, so the wizard must switch back after printing
        ' on LF Printer 24.
        Assert.Equal("Office Printer on Ne00:", Me.App.ActivePrinter)
    End Sub

    <Fact>
    Public Sub PrintWizardPrintsTheCurrentPageAndPreviewsWhenChosen()
        OnNextDialog(Sub(f)
                         Dim wiz As RCD_PrintingWizard = DirectCast(f, RCD_PrintingWizard)
                         wiz.RCRB_Current.Checked = True
                         wiz.RCCB_Preview.Checked = True
                         wiz.RCBTN_PRINT.PerformClick()
                     End Sub)

        Dim out As String = Output(AddressOf Me.Common.ShowPrintWizard)

        Assert.Contains("range=wdPrintCurrentPage", out)
        Assert.Contains("ShowPreview", out)
    End Sub

    <Fact>
    Public Sub PrintSettingStartRefusesWhatTheWizardCannotPrint()
        Dim doc As Word.Document = Me.App.ActiveDocument
        doc.Protect(Word.WdProtectionType.wdAllowOnlyReading)
        Assert.Throws(Of ExceptionAppRestriction)(Sub() Me.Common.PrintSettingStart())

        doc = Me.App.Documents.Add()
        doc.PageSetup.TextColumns.SetCount(2)
        doc.PageSetup.TextColumns.EvenlySpaced = 0
        Assert.Throws(Of ExceptionNotEvenlySpacedTextColumnsWD2007)(Sub() Me.Common.PrintSettingStart())
        Me.App.Version = "11.0"
        ' The older exception is checked on a CommonWord created after Version is set to 11.0.
        Assert.Throws(Of ExceptionNotEvenlySpacedTextColumnsWD)(Sub() Call New CommonWord(Me.App, False).PrintSettingStart())

        doc = Me.App.Documents.Add()
        doc.Sections.Add().PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
        Assert.Throws(Of ExceptionAppRestriction)(Sub() Me.Common.PrintSettingStart())

        ' A Word with no open document makes PrintSettingStart return False instead of throwing.
        Assert.False((New CommonWord(New Word.Application(), False)).PrintSettingStart())
    End Sub

    <Fact>
    Public Sub PrintSettingStartRecordsALandscapePagePortraitFirst()
        Me.App.ActiveDocument.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
        Assert.True(Me.Common.PrintSettingStart())
        ' Landscape A4 is 297 by 210 mm in Word but is recorded portrait first: 2100 wide and 2970
        ' high, in tenths of a millimetre.
        Assert.Equal(2100, Me.Common.SDKSetting.PS_InPaperWidth)
        Assert.Equal(2970, Me.Common.SDKSetting.PS_InPaperHeight)
    End Sub

    <Fact>
    Public Sub LastPrinterIsRememberedUnlessCancelled()
        Me.Common.PrintSettingStart()
        Assert.Equal("LF Printer 24", Me.Common.TargetPrinter)
        Me.Common.TargetPrinter = "LF Printer 44"
        Me.Common.PrintSettingEnd(True)
        Dim nextRun As New CommonWord(Me.App, False)
        nextRun.PrintSettingStart()
        ' PrintSettingEnd(True) stores nothing, so a new CommonWord still starts on LF Printer 24,
        ' the first driver printer.
        Assert.Equal("LF Printer 24", nextRun.TargetPrinter)

        Me.Common.PrintSettingEnd(False)
        nextRun.PrintSettingStart()
        ' PrintSettingEnd(False) makes LF Printer 44 carry over to another CommonWord instance.
        Assert.Equal("LF Printer 44", nextRun.TargetPrinter)
    End Sub

    <Fact>
    Public Sub SlowPaperReadingAsksAndNoCancelsTheWizard()
        ' A limit of 0 ms makes the paper reading count as slow, so PaperCalcTimeOver opens.
        CommonBase.PaperCalcTimeLimit = 0
        Dim opened As New List(Of String)
        Dim closer As Timer = Nothing
        OnNextDialog(Sub(f)
                         opened.Add(f.GetType().Name)
                         ' This second watcher records any form that opens after No. It is
                         ' disposed below because it may never fire.
                         closer = OnNextDialog(Sub(g)
                                                   opened.Add(g.GetType().Name)
                                                   g.Close()
                                               End Sub)
                         DirectCast(f, PaperCalcTimeOver).No_Button.PerformClick()
                     End Sub)

        Me.Common.TargetPrinter = "LF Printer 44"
        Me.Common.ShowPrintWizard()
        closer.Dispose()

        ' Only the time-over dialog opened, so No ended the wizard. The remembered printer is
        ' still LF Printer 24, so LF Printer 44 was not stored.
        Assert.Equal({"PaperCalcTimeOver"}, opened)
        Me.Common.PrintSettingStart()
        Assert.Equal("LF Printer 24", Me.Common.TargetPrinter)
    End Sub

    <Fact>
    Public Sub PaperCalcTimeOverAnswersYesAndNeverShowsAgainWhenAsked()
        Dim dlg As New PaperCalcTimeOver(Me.Common)
        OnNextDialog(Sub(f)
                         dlg.CB_NeverShow.Checked = True
                         dlg.Yes_Button.PerformClick()
                     End Sub)
        Assert.Equal(DialogResult.Yes, dlg.ShowDialog())
        Assert.False(Options.ShowPaperCalcTimeOver)
        ' With never-show stored, a new dialog returns Yes without being answered.
        Assert.Equal(DialogResult.Yes, New PaperCalcTimeOver(Me.Common).ShowDialog())
    End Sub
End Class
