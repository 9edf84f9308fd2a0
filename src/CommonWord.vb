Imports System.Drawing
Imports Word = Microsoft.Office.Interop.Word
Imports Office = Microsoft.Office.Core
Imports LPSDKLib
Imports System.Runtime.InteropServices

<System.Runtime.InteropServices.ComVisible(False)> Friend Class CommonWord
    Inherits CommonBase
    Public Const PROCNAME As String = "WINWORD"
    ''' <summary>
    ''' Receives Word's application events; DocumentChange is handled by WdEvt_DocumentChange
    ''' below.
    ''' </summary>
    Private WithEvents m_appliObj As Word.Application
    ''' <summary>
    ''' First-page tray of each section, in section order. SetAppli fills it only when it is
    ''' Nothing, and ResetSettings writes it back and clears it, so Nothing means no tray backup
    ''' is pending.
    ''' </summary>
    Private m_FirstTrayBackupDic As List(Of Word.WdPaperTray)
    ''' <summary>
    ''' Other-pages tray of each section, kept in the same order and over the same lifetime as
    ''' the first-page list.
    ''' </summary>
    Private m_OthersTrayBackupDic As List(Of Word.WdPaperTray)
    ''' <summary>
    ''' SectionStart of every section, filled by SetAppliPre and consumed and cleared by
    ''' SetAppli. The index-based restore assumes the section count did not change in between.
    ''' </summary>
    Private m_SectionStartDic As List(Of Word.WdSectionStart)
    ''' <summary>
    ''' Printer name with Word's " on &lt;port&gt;" suffix removed. It is refreshed from Word in
    ''' the constructor and in PrintSettingStart.
    ''' </summary>
    Private m_ActivePrinter As String
    ''' <summary>
    ''' Document pinned by LockActiveDocument. It is Nothing while unlocked, and the private
    ''' ActiveDocument property then falls back to Word's live active document.
    ''' </summary>
    Private m_curActiveDoc As Word.Document

    Public Sub New(ByVal application As Object, ByVal useInch As Boolean)
        MyBase.New(useInch)
        Me.m_appliObj = DirectCast(application, Word.Application)
        ' Word reports the printer as "<name> on <port>", so the name is the part before the
        ' first " on". For example, "PrinterX on Ne01:" becomes "PrinterX".
        Me.m_ActivePrinter = Split(Me.m_appliObj.ActivePrinter, " on")(0)

    End Sub

    Public Overrides ReadOnly Property HelpFileName() As String
        Get
            Return String.Format(My.Resources.Resource.HelpFileName, "H")
        End Get
    End Property
    Public Overrides ReadOnly Property AppliType() As APPLI_TYPE
        Get
            Return APPLI_TYPE.APPLI_WORD
        End Get
    End Property

    Private Sub WdEvt_DocumentChange() Handles m_appliObj.DocumentChange
        ' The active document is fetched only to be released. Both exit paths call
        ' ReleaseComObject so the runtime callable wrapper is not left holding a reference.
        ' Once the last document is closed Word has none, and there is nothing to fetch.
        Dim doc As Word.Document = Nothing
        If (0 < Me.m_appliObj.Documents.Count) Then doc = Me.m_appliObj.ActiveDocument
        If Me.ToolBarController Is Nothing Then
            If doc IsNot Nothing Then Marshal.ReleaseComObject(doc)
            Return
        End If
        Me.ToolBarController.UpdateInstance()
        If doc IsNot Nothing Then Marshal.ReleaseComObject(doc)
    End Sub
    Public Overrides ReadOnly Property AppVersion() As Decimal
        Get
            ' Zero means not yet read, so Word's version string is parsed once and cached in
            ' m_appVersion.
            If (m_appVersion = 0D) Then
                m_appVersion = CommonBase.VersionStrToDec(Me.m_appliObj.Version)
            End If
            Return m_appVersion
        End Get
    End Property
    Protected Overrides ReadOnly Property REGGI_POS() As String
        Get
            ' Uses the whole part of the version only. For example, 14.0 gives "Word14".
            Return "Word" & Decimal.Truncate(AppVersion)
        End Get
    End Property
    Protected Overrides ReadOnly Property REGGI_REGSET() As String
        Get
            Return "RegSetForWord"
        End Get
    End Property
    Public Overrides ReadOnly Property CommandBars() As Office.CommandBars
        Get
            ' With no document open, Word's application-level command bars are used. Otherwise
            ' the active document's are used.
            If (Me.m_appliObj.Documents.Count = 0) Then
                Return Me.m_appliObj.CommandBars
            End If
            Return Me.m_appliObj.ActiveDocument.CommandBars
        End Get
    End Property
    Public Overrides ReadOnly Property MenuBarName() As String
        Get
            Return "Menu Bar"
        End Get
    End Property

    Public Overrides Property ActivePrinter() As String
        Get
            Return Me.m_ActivePrinter
        End Get
        Set(ByVal value As String)
            ' The cached name is updated before Word is switched. FilePrintSetup with
            ' DoNotSetAsSysDefault:=1 changes Word's printer without making it the Windows
            ' default.
            Me.m_ActivePrinter = value
            Me.m_appliObj.WordBasic.FilePrintSetup(Printer:=value, DoNotSetAsSysDefault:=1)
        End Set
    End Property

    Public Overrides ReadOnly Property AppPaperMinSize() As System.Drawing.Size
        Get
            Return New System.Drawing.Size(26, 26)
        End Get
    End Property

    Public Overrides ReadOnly Property AppPaperMaxSize() As System.Drawing.Size
        Get
            Return New System.Drawing.Size(5587, 5587)
        End Get
    End Property

    Public Overrides ReadOnly Property AppActiveFileName() As String
        Get
            Return Me.m_appliObj.ActiveDocument.Name
        End Get
    End Property

    Public Overrides Property SrcPaperSize(Optional ByVal _orientation As ORIENTATION = ORIENTATION.PORTRAIT) As System.Drawing.Size
        Get
            ' Result is in tenths of a millimetre, read from the first section when one
            ' exists. For example, a 595.3 pt wide page gives 210 mm, which becomes 2100. The
            ' orientation argument is not used here. Convert.ToInt32 rounds to the nearest
            ' integer, with halves going to even.
            Dim doc As Word.Document = Me.m_appliObj.ActiveDocument
            Dim dHeight As Single
            Dim dWidth As Single
            ' A document with no sections falls back to the document-level PageSetup.
            If doc.Sections.Count = 0 Then
                dWidth = Me.m_appliObj.PointsToMillimeters(doc.PageSetup.PageWidth)
                dHeight = Me.m_appliObj.PointsToMillimeters(doc.PageSetup.PageHeight)
            Else
                dWidth = Me.m_appliObj.PointsToMillimeters(doc.Sections.First.PageSetup.PageWidth)

                dHeight = Me.m_appliObj.PointsToMillimeters(doc.Sections.First.PageSetup.PageHeight)
            End If
            Return New Size(Convert.ToInt32(dWidth * 10), Convert.ToInt32(dHeight * 10))
        End Get
        Set(ByVal value As System.Drawing.Size)
            ' Word's printer is switched to the target printer before the page is shaped, so
            ' the paper size and margins are applied against that printer.
            Dim doc As Word.Document = Me.m_appliObj.ActiveDocument
            Me.ActivePrinter = MyBase.TargetPrinter

            ' The page is first put on a standard size, then given explicit margins and
            ' dimensions. It is finally marked custom once the width and height are set.
            doc.PageSetup.PaperSize = Word.WdPaperSize.wdPaperA4

            ' Each margin is DrvMarginSize divided by 20 in millimetres, and one side per axis
            ' gets 0.2 mm extra. For example, a Width of 100 gives 5 mm and 5.2 mm. Portrait
            ' pads right and bottom.
            If (_orientation = ORIENTATION.PORTRAIT) Then
                doc.PageSetup.LeftMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle(Me.SDKSetting.DrvMarginSize.Width / 20.0))
                doc.PageSetup.RightMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle((Me.SDKSetting.DrvMarginSize.Width / 20.0) + 0.2))
                doc.PageSetup.TopMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle(Me.SDKSetting.DrvMarginSize.Height / 20.0))
                doc.PageSetup.BottomMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle((Me.SDKSetting.DrvMarginSize.Height / 20.0) + 0.2))
            ElseIf (AppVersion < 12D) Then
                doc.PageSetup.LeftMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle(Me.SDKSetting.DrvMarginSize.Width / 20.0))
                doc.PageSetup.RightMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle((Me.SDKSetting.DrvMarginSize.Width / 20.0) + 0.2))
                doc.PageSetup.TopMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle((Me.SDKSetting.DrvMarginSize.Height / 20.0) + 0.2))
                doc.PageSetup.BottomMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle(Me.SDKSetting.DrvMarginSize.Height / 20.0))
            Else
                doc.PageSetup.LeftMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle((Me.SDKSetting.DrvMarginSize.Width / 20.0) + 0.2))
                doc.PageSetup.RightMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle(Me.SDKSetting.DrvMarginSize.Width / 20.0))
                doc.PageSetup.TopMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle(Me.SDKSetting.DrvMarginSize.Height / 20.0))
                doc.PageSetup.BottomMargin = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle((Me.SDKSetting.DrvMarginSize.Height / 20.0) + 0.2))
            End If
            ' The value is in tenths of a millimetre, so it is divided by 10 before the
            ' conversion to points. For example, 4200 x 5940 gives a 420 x 594 mm page.
            doc.PageSetup.PageWidth = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle(value.Width / 10.0))
            doc.PageSetup.PageHeight = Me.m_appliObj.MillimetersToPoints(Convert.ToSingle(value.Height / 10.0))

            doc.PageSetup.PaperSize = Word.WdPaperSize.wdPaperCustom
        End Set
    End Property

    Public Overrides Property Orientation() As ORIENTATION
        Get
            Dim wrkDoc As Word.Document = Me.m_appliObj.ActiveDocument
            ' Only the first section decides. Any non-portrait value reads as LANDSCAPE.
            If wrkDoc.Sections.First.PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait Then
                Return ORIENTATION.PORTRAIT
            End If
            Return ORIENTATION.LANDSCAPE
        End Get
        Set(ByVal value As ORIENTATION)
            ' Sets orientation on the document-level PageSetup, which covers all sections at
            ' once.
            Dim wrkDoc As Word.Document = Me.m_appliObj.ActiveDocument
            If value = ORIENTATION.PORTRAIT Then
                wrkDoc.PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
            Else
                wrkDoc.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
            End If
        End Set
    End Property

    Public Overrides ReadOnly Property SrcPaperSizeName() As String
        Get
            ' The same name that DmyPaperSizeName returns.
            Return "iPFPlugInDmyPaper4All"
        End Get
    End Property

    Public Overrides ReadOnly Property DstPaperSizeName() As String
        Get
            Return "iPFPlugInDstPaper4Word"
        End Get
    End Property

    Public Overrides ReadOnly Property DmyPaperSizeName() As String
        Get
            Return "iPFPlugInDmyPaper4All"
        End Get
    End Property

    ''' <summary>
    ''' Returns True when any section differs from the first in page size or orientation,
    ''' meaning the document mixes layouts. Zero or one section always returns False.
    ''' </summary>
    Public Overrides Function IsMultiPageLayoutInRange() As Boolean
        Dim doc As Word.Document = Me.m_appliObj.ActiveDocument
        If (doc.Sections.Count <= 1) Then
            Return False
        End If

        Dim firstSec As Word.Section = doc.Sections.First
        ' Sizes are compared in points times 10 truncated to integers, so differences below
        ' 0.1 pt are ignored. The loop also visits the first section, which always matches
        ' itself.
        Dim firstSize = New Size(
                    CInt(firstSec.PageSetup.PageWidth * 10),
                    CInt(firstSec.PageSetup.PageHeight * 10))
        Dim firstOri = firstSec.PageSetup.Orientation

        For Each sec As Word.Section In doc.Sections
            Dim pageSetup = sec.PageSetup
            Dim curSize = New Size(
                    CInt(pageSetup.PageWidth * 10),
                    CInt(pageSetup.PageHeight * 10))
            Dim curOri = pageSetup.Orientation

            If firstSize <> curSize Then
                Return True
            ElseIf firstOri <> curOri Then
                Return True
            End If
        Next

        Return False

    End Function

    Public Overrides Sub FitScaleToWholePage()
        ' The zoom is reset to 100 percent before full-page fit is applied.
        Me.m_appliObj.ActiveWindow.View.Zoom.Percentage = 100
        Me.m_appliObj.ActiveWindow.View.Zoom.PageFit = Word.WdPageFit.wdPageFitFullPage
    End Sub

    Protected Overrides Sub SetAppliPre()
        Dim doc As Word.Document = Me.ActiveDocument

        ' Extra paper space is allocated only when both output dimensions are non-zero.
        If (Me.SDKSetting.PS_OutPaperWidth <> 0) And (Me.SDKSetting.PS_OutPaperHeight <> 0) Then
            Me.UserPaparSpaceAllocate()
        End If


        ' Section-start types are recorded before any section is altered, so SetAppli can
        ' restore them by index.
        Me.m_SectionStartDic = New List(Of Word.WdSectionStart)

        For Each sec As Word.Section In doc.Sections
            Me.m_SectionStartDic.Add(sec.PageSetup.SectionStart)
        Next

        ' Every section gets its orientation flipped and its width and height swapped. Margins
        ' are zeroed during the swap, and the saved ones are put back afterwards in Finally.
        For Each section As Word.Section In doc.Sections
            Dim pageSetup As Word.PageSetup = section.PageSetup

            Dim leftBack As Single = pageSetup.LeftMargin
            Dim topBack As Single = pageSetup.TopMargin
            Dim rightBack As Single = pageSetup.RightMargin
            Dim bottomBack As Single = pageSetup.BottomMargin
            Try
                Dim ori As Word.WdOrientation = pageSetup.Orientation
                ' The orientation is toggled whatever its current value is, so a portrait
                ' section becomes landscape and the reverse.
                If pageSetup.Orientation = Word.WdOrientation.wdOrientLandscape Then
                    pageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
                Else
                    pageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
                End If

                Try
                    pageSetup.LeftMargin = 0
                    pageSetup.TopMargin = 0
                    pageSetup.RightMargin = 0
                    pageSetup.BottomMargin = 0
                    ' The width and height are swapped by hand after the orientation change,
                    ' then PaperSize is set to custom so the page keeps the swapped
                    ' dimensions.
                    Dim tempHeight As Single = pageSetup.PageWidth
                    pageSetup.PageWidth = pageSetup.PageHeight
                    pageSetup.PageHeight = tempHeight
                    pageSetup.PaperSize = Word.WdPaperSize.wdPaperCustom

                Catch getOrientationEx As Exception
                    ' On failure, the section's orientation is put back before rethrowing. The
                    ' Finally still restores the margins, so the section keeps its original
                    ' orientation and margins.
                    pageSetup.Orientation = ori
                    Throw getOrientationEx
                End Try

            Finally
                pageSetup.LeftMargin = leftBack
                pageSetup.TopMargin = topBack
                pageSetup.RightMargin = rightBack
                pageSetup.BottomMargin = bottomBack

            End Try
        Next

        Me.DoEvents()
    End Sub


    Protected Overrides Function SetDriver(ByVal printMethod As PRINTMETHOD, ByVal isNoEdge As Boolean) As Boolean
        Return SDKSetting.SetDriverWD(isNoEdge)
    End Function

    Protected Overrides Sub SetAppli()
        Dim index As Integer
        Dim doc As Word.Document = Me.ActiveDocument
        ' Applies the same flip and swap as SetAppliPre. If SetAppliPre ran first, each
        ' section returns to its starting orientation and width and height, with its original
        ' margins.
        For Each section As Word.Section In doc.Sections
            Dim pageSetup As Word.PageSetup = section.PageSetup

            Dim leftBack As Single = pageSetup.LeftMargin
            Dim topBack As Single = pageSetup.TopMargin
            Dim rightBack As Single = pageSetup.RightMargin
            Dim bottomBack As Single = pageSetup.BottomMargin

            If pageSetup.Orientation = Word.WdOrientation.wdOrientLandscape Then
                pageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
            Else
                pageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
            End If
            ' Margins are cleared during the swap and restored immediately after, with no Try
            ' here. An error leaves the section with zero margins.
            pageSetup.LeftMargin = 0
            pageSetup.TopMargin = 0
            pageSetup.RightMargin = 0
            pageSetup.BottomMargin = 0
            Dim tempHeight As Single = pageSetup.PageWidth
            pageSetup.PageWidth = pageSetup.PageHeight
            pageSetup.PageHeight = tempHeight
            pageSetup.PaperSize = Word.WdPaperSize.wdPaperCustom

            pageSetup.LeftMargin = leftBack
            pageSetup.TopMargin = topBack
            pageSetup.RightMargin = rightBack
            pageSetup.BottomMargin = bottomBack
        Next

        ' Section starts are restored in section order from the list SetAppliPre built. That
        ' list must exist and match the current section count, or the index lookup fails.
        For Each sec As Word.Section In doc.Sections
            sec.PageSetup.SectionStart = Me.m_SectionStartDic(index)
            index = index + 1
        Next
        Me.m_SectionStartDic = Nothing


        ' Trays are backed up only once per reset cycle. A second SetAppli before
        ' ResetSettings keeps the first backup instead of overwriting it with the
        ' already-defaulted bins.
        If Me.m_FirstTrayBackupDic Is Nothing Then
            Me.m_FirstTrayBackupDic = New List(Of Word.WdPaperTray)
            Me.m_OthersTrayBackupDic = New List(Of Word.WdPaperTray)
            ' Each section's original trays are saved first, and then both trays are set to
            ' the printer's default bin.
            For Each sec As Word.Section In doc.Sections
                Me.m_FirstTrayBackupDic.Add(sec.PageSetup.FirstPageTray)
                sec.PageSetup.FirstPageTray = Word.WdPaperTray.wdPrinterDefaultBin
                Me.m_OthersTrayBackupDic.Add(sec.PageSetup.OtherPagesTray)
                sec.PageSetup.OtherPagesTray = Word.WdPaperTray.wdPrinterDefaultBin
            Next
        End If
        Me.DoEvents()

    End Sub

    Public Overrides Sub RunPrint()
        ' The printer name and alert level are captured up front so the Finally can put both
        ' back whatever happens.
        Dim OrgActPrinterName As String = Me.ActivePrinter
        Dim bReplacePrinter As Boolean = False
        Dim SaveAlert As Word.WdAlertLevel = Me.m_appliObj.DisplayAlerts

        Try
            ' Alerts are silenced only when a preview follows the print.
            If Me.SDKSetting.PS_Preview Then
                Me.m_appliObj.DisplayAlerts = Word.WdAlertLevel.wdAlertsNone
            End If

            ' The printer is switched only when it differs. The flag makes the Finally restore
            ' only a printer this method changed.
            If OrgActPrinterName <> MyBase.TargetPrinter Then
                Me.ActivePrinter = MyBase.TargetPrinter
                bReplacePrinter = True
            End If

            Select Case Me.PrintOutRange
                Case RANGE.CURRENT
                    ' A first argument of False makes PrintOut run in the foreground, so it
                    ' returns after the job is handed off and before the preview or restore
                    ' steps. Only the current page is printed.
                    ActiveDocument.PrintOut(False, Type.Missing, Word.WdPrintOutRange.wdPrintCurrentPage, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing,
                                                                       Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)
                Case RANGE.FROMTO

                    ' From and To pages are passed as strings in the fifth and sixth
                    ' positions, with the range set to wdPrintFromTo.
                    ActiveDocument.PrintOut(False, Type.Missing, Word.WdPrintOutRange.wdPrintFromTo, Type.Missing, Me.FromPage.ToString(), Me.ToPage.ToString(),
                                                                       Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)

                Case Else
                    ' Other ranges print the whole document with Word's defaults.
                    ActiveDocument.PrintOut(False, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing,
                                                                       Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)
            End Select

            If (Me.SDKSetting.PS_Preview) Then
                ' The base RunPrint runs only in preview mode, after printing.
                MyBase.RunPrint()
            End If

        Catch ex As Exception
            ' Any failure, including one from the preview, is replaced by
            ' ExceptionCriticalError without the original exception.
            Throw New ExceptionCriticalError(Nothing)
        Finally
            ' Restoring the printer happens with alerts off. A failure there shows a message
            ' box instead of propagating, so the alert level below is still restored.
            If bReplacePrinter Then
                Try
                    Me.m_appliObj.DisplayAlerts = Word.WdAlertLevel.wdAlertsNone
                    Me.ActivePrinter = OrgActPrinterName
                Catch excepPr As Exception
                    Dim recoveryError As New ExceptionPrinterRecovery(excepPr)
                    recoveryError.ShowErrMsgBox()

                End Try
            End If

            Me.m_appliObj.DisplayAlerts = SaveAlert
        End Try
    End Sub

    Public Overrides Function ResetSettings() As Boolean
        ' Trays are restored by section index from SetAppli's backup, and then the backup is
        ' cleared. Any exception here, such as there being no backup, is swallowed so the base
        ' reset always runs.
        Try
            Dim doc As Word.Document = Me.ActiveDocument
            Dim index As Integer = 0
            For Each sec As Word.Section In doc.Sections
                sec.PageSetup.FirstPageTray = Me.m_FirstTrayBackupDic(index)
                sec.PageSetup.OtherPagesTray = Me.m_OthersTrayBackupDic(index)
                index = index + 1
            Next
            Me.m_FirstTrayBackupDic = Nothing
            Me.m_OthersTrayBackupDic = Nothing
        Catch ex As Exception
        End Try
        Return MyBase.ResetSettings()
    End Function

    Public Overrides Function PrintSettingStart() As Boolean
        ' Word's current printer is re-read before anything can return or throw, so
        ' ActivePrinter reflects the user's choice at the start of this run.
        Me.m_ActivePrinter = Split(Me.m_appliObj.ActivePrinter, " on")(0)

        ' With no document open there is nothing to set up, so this returns False without
        ' calling the base class.
        If (0 = Me.m_appliObj.Documents.Count) Then
            Return False
        End If

        Dim doc As Word.Document = Me.m_appliObj.ActiveDocument
        ' Any document protection aborts with ExceptionAppRestriction.
        If doc.ProtectionType <> Word.WdProtectionType.wdNoProtection Then
            Throw New ExceptionAppRestriction()
        End If

        Try
            For Each sec As Word.Section In doc.Sections
                With sec.PageSetup
                    ' Sections with more than one text column that are not evenly spaced are
                    ' refused. Version 12 and later get a different exception type.
                    If (1 < .TextColumns.Count) AndAlso (0 = .TextColumns.EvenlySpaced) Then
                        If (AppVersion >= 12D) Then
                            Throw New ExceptionNotEvenlySpacedTextColumnsWD2007(Nothing)
                        Else
                            Throw New ExceptionNotEvenlySpacedTextColumnsWD(Nothing)
                        End If
                    End If
                End With
            Next
        Catch excep As ExceptionBase
            Throw
        Catch ex As Exception
            Throw New ExceptionOrientation()
        End Try

        Try
            ' Writes each section's current orientation back to it. Any failure while doing so
            ' becomes ExceptionOrientation.
            For Each sec As Word.Section In doc.Sections
                If sec.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape Then
                    sec.PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
                Else
                    sec.PageSetup.Orientation = Word.WdOrientation.wdOrientPortrait
                End If
            Next
        Catch ex As Exception
            Throw New ExceptionOrientation()
        End Try

        If (Not MyBase.PrintSettingStart()) Then
            Return False
        End If

        ' The input paper is recorded portrait-first. In landscape, the first section's width
        ' and height are swapped. For example, a 2970 x 2100 landscape page gives an input
        ' width of 2100 and a height of 2970.
        If (Me.Orientation = ORIENTATION.PORTRAIT) Then
            Me.SDKSetting.PS_InPaperWidth = Me.SrcPaperSize(ORIENTATION.PORTRAIT).Width
            Me.SDKSetting.PS_InPaperHeight = Me.SrcPaperSize(ORIENTATION.PORTRAIT).Height
        Else
            Me.SDKSetting.PS_InPaperWidth = Me.SrcPaperSize(ORIENTATION.PORTRAIT).Height
            Me.SDKSetting.PS_InPaperHeight = Me.SrcPaperSize(ORIENTATION.PORTRAIT).Width
        End If
        Return True
    End Function

    Public Overrides Sub PrintSettingEnd(ByVal bCancel As Boolean)
        MyBase.PrintSettingEnd(bCancel)
    End Sub

    ''' <summary>
    ''' Used by SetAppliPre, SetAppli, RunPrint and ResetSettings, so these act on the locked
    ''' document while one is locked.
    ''' </summary>
    Private ReadOnly Property ActiveDocument() As Word.Document
        Get
            If (Me.m_curActiveDoc Is Nothing) Then
                Return Me.m_appliObj.ActiveDocument
            End If

            Return Me.m_curActiveDoc
        End Get

    End Property

    Public Overrides Sub LockActiveDocument()
        ' Pins the current active document until UnlockActiveDocument clears it.
        Me.m_curActiveDoc = Me.m_appliObj.ActiveDocument
    End Sub

    Public Overrides Sub UnlockActiveDocument()
        Me.m_curActiveDoc = Nothing
    End Sub

    Public Overrides Sub SetCursorBusy()
        Me.m_appliObj.System.Cursor = Word.WdCursorType.wdCursorWait
    End Sub

    Public Overrides Sub SetCursorIdle()
        Me.m_appliObj.System.Cursor = Word.WdCursorType.wdCursorNormal
    End Sub

    Protected Overrides ReadOnly Property RegPrinterLastSelValueName() As String
        Get
            Return "LastSelectionWD"
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when reading the active document throws and Word has at least one
    ''' Protected View window open. ProtectedViewWindows is read late-bound through Object.
    ''' </summary>
    Protected Overrides Function CheckSandBoxProc() As Boolean
        Dim doc As Word.Document
        Try
            doc = Me.m_appliObj.ActiveDocument
            Return False
        Catch ex As Exception
            If 0 < CInt(CObj(Me.m_appliObj).ProtectedViewWindows.Count) Then
                Return True
            End If
            Return False
        End Try
    End Function
End Class
