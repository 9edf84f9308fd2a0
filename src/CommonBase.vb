' Shared base for the print add-in: the subclass supplies the host-specific paper, orientation and
' document handling, and this base owns the SDKSetting, the UI settings and the two commands
' behind the toolbar buttons. Both commands start with PrintSettingStart, which picks the printer
' and so opens its driver. When done they call PrintSettingEnd, which stores that printer unless
' told the run was cancelled. On OK, ShowPrintWizard calls SetAppliPre, SetDriver, SetAppli and
' RunPrint in that order, with ResetSettings in a Finally. An aborted wizard's state is kept for
' the next run.
Imports System.Globalization
Imports Microsoft.Win32
Imports Office = Microsoft.Office.Core
Imports LPSDKLib

''' <summary>
''' アプリケーション共通の処理。アプリごとの処理は派生クラス（CommonWord）が行う。
''' 用紙サイズは0.1mm単位。
''' </summary>
Friend MustInherit Class CommonBase
    ''' <summary>
    ''' アプリのバージョン。0は未取得。
    ''' </summary>
    Protected m_appVersion As Decimal
    ''' <summary>
    ''' Fixed at construction; the wizard reads it to show sizes in inches instead of millimetres.
    ''' </summary>
    Private m_useInch As Boolean
    ''' <summary>
    ''' One settings object per instance, exposed by SDKSetting and TargetPrinter, so its driver
    ''' changes whenever the printer does.
    ''' </summary>
    Private m_SDKSetting As New SDKSetting
    Private m_UISettings As New UISettings
    ''' <summary>
    ''' Abortで閉じたウィザードの設定。次のウィザードはこれで復元モードになる。
    ''' </summary>
    Private m_recoverSetting As PrtWizSetting
    ''' <summary>
    ''' 用紙の読み込みにこれ以上（ミリ秒）かかったら警告する
    ''' </summary>
    Friend Shared PaperCalcTimeLimit As Integer = 3000

    Public Sub New(ByVal useInch As Boolean)
        Me.m_useInch = useInch
    End Sub

    ''' <summary>
    ''' "14.0"のようなバージョン文字列を14.0Dにする（メジャー.マイナーのみ）
    ''' </summary>
    Public Shared Function VersionStrToDec(ByVal version As String) As Decimal
        ' Keeps only the first two dot-separated parts, so "16.0.4266" parses as 16.0 and "14" as
        ' 14. The invariant culture keeps '.' as the separator in any locale, and a non-numeric
        ' part throws FormatException.
        Return Decimal.Parse(String.Join(".", version.Split("."c).Take(2)), CultureInfo.InvariantCulture)
    End Function

    Public ReadOnly Property UseInch() As Boolean
        Get
            Return Me.m_useInch
        End Get
    End Property

    ''' <summary>
    ''' Assigned by Connect right after construction, because the controller's constructor reads
    ''' CommandBars and MenuBarName from this object.
    ''' </summary>
    Public Property ToolBarController As ToolBarController

    Public ReadOnly Property SDKSetting() As SDKSetting
        Get
            Return Me.m_SDKSetting
        End Get
    End Property

    Public ReadOnly Property UISettings() As UISettings
        Get
            Return Me.m_UISettings
        End Get
    End Property

    ''' <summary>
    ''' Writing a name replaces SDKSetting's driver with one opened for that printer, even when the
    ''' name is unchanged.
    ''' </summary>
    Public Property TargetPrinter() As String
        Get
            Return Me.m_SDKSetting.PS_PrinterName
        End Get
        Set(ByVal value As String)
            Me.m_SDKSetting.PS_PrinterName = value
        End Set
    End Property

    ''' <summary>
    ''' Written by the wizard's Print button along with FromPage and ToPage, which are stored even
    ''' when the range is not FROMTO.
    ''' </summary>
    Public Property PrintOutRange As RANGE
    Public Property FromPage As Integer
    Public Property ToPage As Integer

#Region "アプリごとの処理"
    Public MustOverride ReadOnly Property HelpFileName() As String
    Public MustOverride ReadOnly Property AppliType() As APPLI_TYPE
    Public MustOverride ReadOnly Property AppVersion() As Decimal
    Protected MustOverride ReadOnly Property REGGI_POS() As String
    Protected MustOverride ReadOnly Property REGGI_REGSET() As String
    Protected MustOverride ReadOnly Property RegPrinterLastSelValueName() As String
    Public MustOverride ReadOnly Property CommandBars() As Office.CommandBars
    Public MustOverride ReadOnly Property MenuBarName() As String
    Public MustOverride Property ActivePrinter() As String
    Public MustOverride ReadOnly Property AppPaperMinSize() As Size
    Public MustOverride ReadOnly Property AppPaperMaxSize() As Size
    Public MustOverride ReadOnly Property AppActiveFileName() As String
    ''' <summary>
    ''' The optional argument selects which orientation the size is read or written for;
    ''' CreateBanner writes it for LANDSCAPE.
    ''' </summary>
    Public MustOverride Property SrcPaperSize(Optional ByVal _orientation As ORIENTATION = ORIENTATION.PORTRAIT) As Size
    Public MustOverride Property Orientation() As ORIENTATION
    Public MustOverride ReadOnly Property SrcPaperSizeName() As String
    Public MustOverride ReadOnly Property DstPaperSizeName() As String
    Public MustOverride ReadOnly Property DmyPaperSizeName() As String
    ''' <summary>
    ''' True makes PrintSettingStart refuse with ExceptionAppRestriction.
    ''' </summary>
    Public MustOverride Function IsMultiPageLayoutInRange() As Boolean
    Public MustOverride Sub FitScaleToWholePage()
    Protected MustOverride Sub SetAppliPre()
    ''' <summary>
    ''' Receives the wizard state cast to PRINTMETHOD, with isNoEdge True only for full bleed;
    ''' returning False makes ShowPrintWizard raise a critical error.
    ''' </summary>
    Protected MustOverride Function SetDriver(ByVal printMethod As PRINTMETHOD, ByVal isNoEdge As Boolean) As Boolean
    Protected MustOverride Sub SetAppli()
    Public MustOverride Sub LockActiveDocument()
    Public MustOverride Sub UnlockActiveDocument()
    Public MustOverride Sub SetCursorBusy()
    Public MustOverride Sub SetCursorIdle()
    ''' <summary>
    ''' True blocks both toolbar commands before any printer is opened.
    ''' </summary>
    Protected MustOverride Function CheckSandBoxProc() As Boolean
#End Region

    ''' <summary>
    ''' 印刷設定の開始。レイアウトの混在を拒否し、前回選択したプリンター（なければ先頭）を対象にする。
    ''' </summary>
    Public Overridable Function PrintSettingStart() As Boolean
        If Me.IsMultiPageLayoutInRange() Then
            Throw New ExceptionAppRestriction()
        End If

        ' An empty printer list makes printers(0) below throw, which both commands report as a
        ' critical error.
        Dim printers As String() = LPSDK.GetPrinterNames()
        Dim lastSel As String = Nothing
        ' OpenSubKey returns Nothing when the key was never written, which leaves lastSel as
        ' Nothing.
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(Me.RegSetKeyName)
            If key IsNot Nothing Then
                lastSel = CStr(key.GetValue(Me.RegPrinterLastSelValueName))
            End If
        End Using
        ' A missing or no-longer-listed printer fails Contains and falls back to the first name.
        ' Assigning TargetPrinter here is what opens the driver.
        Me.TargetPrinter = If(printers.Contains(lastSel), lastSel, printers(0))
        Return True
    End Function

    ''' <summary>
    ''' 印刷設定の終了。キャンセルでなければ対象プリンターを記憶する。
    ''' </summary>
    Public Overridable Sub PrintSettingEnd(ByVal bCancel As Boolean)
        If Not bCancel Then
            ' CreateSubKey opens the key for writing and creates it on first use.
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(Me.RegSetKeyName)
                key.SetValue(Me.RegPrinterLastSelValueName, Me.TargetPrinter)
            End Using
        End If
    End Sub

    Private ReadOnly Property RegSetKeyName() As String
        Get
            ' Example: REGGI_POS "A" and REGGI_REGSET "B" give Software\OfficeToolbar\A\B, so
            ' subclasses with different values keep separate last-printer entries.
            Return "Software\OfficeToolbar\" & Me.REGGI_POS & "\" & Me.REGGI_REGSET
        End Get
    End Property

    ''' <summary>
    ''' ドライバーのプレビューを表示する
    ''' </summary>
    Public Overridable Sub RunPrint()
        Me.SDKSetting.Driver.ShowPreview()
    End Sub

    ''' <summary>
    ''' UserPaparSpaceAllocateで追加したユーザー用紙を削除する
    ''' </summary>
    Public Overridable Function ResetSettings() As Boolean
        ' Removes both names that UserPaparSpaceAllocate registers. ShowPrintWizard calls this in
        ' a Finally, so the papers go even when printing fails.
        Me.SDKSetting.Driver.DeleteUserPaper(Me.SrcPaperSizeName)
        Me.SDKSetting.Driver.DeleteUserPaper(Me.DstPaperSizeName)
        Return True
    End Function

    ''' <summary>
    ''' Excelの高速分析のみTrue（Wordでは常にFalse）
    ''' </summary>
    Public Overridable Function IsXLRapidAnalysis() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' 入力用紙と出力用紙をユーザー用紙として追加する
    ''' </summary>
    Protected Sub UserPaparSpaceAllocate()
        ' Uses the current PS_ sizes, so the input and output sizes must already be set in
        ' SDKSetting.
        Me.SDKSetting.Driver.AddUserPaper(Me.SrcPaperSizeName, Me.SDKSetting.PS_InPaperWidth, Me.SDKSetting.PS_InPaperHeight)
        Me.SDKSetting.Driver.AddUserPaper(Me.DstPaperSizeName, Me.SDKSetting.PS_OutPaperWidth, Me.SDKSetting.PS_OutPaperHeight)
    End Sub

    Protected Sub DoEvents()
        ' Processes pending window messages so the UI can repaint during long work.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' 入力用紙を選択中のロール幅に合わせた用紙サイズ。幅はロール幅、高さは画像幅（ロール幅－余白）
    ''' と同じ比率で拡大縮小した入力の高さ＋余白。
    ''' </summary>
    ''' <param name="noMargin">フチなし（余白なし）</param>
    ''' <param name="isRotate">入力の幅と高さを入れ替える</param>
    Public Function CalcRollFitSize(ByVal noMargin As Boolean, ByVal isRotate As Boolean) As Size
        ' Sizes are in 0.1 mm; with isRotate the input's width and height are swapped before
        ' scaling.
        Dim inSize As New Size(Me.SDKSetting.PS_InPaperWidth, Me.SDKSetting.PS_InPaperHeight)
        If isRotate Then
            inSize = New Size(inSize.Height, inSize.Width)
        End If
        ' Full bleed drops the margins, so the image spans the whole roll width.
        Dim margin As Size = If(noMargin, Size.Empty, Me.SDKSetting.DrvMarginSize)
        Dim rollWidth As Integer = Me.SDKSetting.DrvRollWidth
        Dim imageWidth As Integer = rollWidth - margin.Width
        ' Example: input 2100 x 2970, roll 6100 and margin 60 x 60 give an image width of 6040.
        ' The height is 2970 * 6040 / 2100 = 8542.29, which CInt rounds to 8542, plus 60 = 8602.
        ' CLng keeps the product from overflowing Integer. A zero input width makes CInt throw
        ' OverflowException.
        Return New Size(rollWidth, CInt(CLng(inSize.Height) * imageWidth / inSize.Width) + margin.Height)
    End Function

    ''' <summary>
    ''' 印刷ウィザード（Print Wizardボタン）
    ''' </summary>
    Public Sub ShowPrintWizard()
        PFCheck2.StartPFCHK("ShowPrintWizard")
        Try
            ' Checked first, so a restricted host never opens a driver.
            If Me.CheckSandBoxProc() Then
                Throw New ExceptionAppRestriction()
            End If

            ' Times PrintSettingStart, including the driver opening done by assigning
            ' TargetPrinter.
            Dim watch As Stopwatch = Stopwatch.StartNew()
            If Not Me.PrintSettingStart() Then
                ' The base version only returns True or throws; an override may return False to
                ' stop quietly.
                Return
            End If
            ' The dialog appears only when the limit was reached. Any answer but Yes ends with
            ' PrintSettingEnd(True), so the printer is not remembered.
            If watch.ElapsedMilliseconds >= PaperCalcTimeLimit AndAlso
                New PaperCalcTimeOver(Me).ShowDialog() <> DialogResult.Yes Then
                Me.PrintSettingEnd(True)
                Return
            End If

            ' Locked before the modal wizard; the outer Finally unlocks.
            Me.LockActiveDocument()
            Dim bCancel As Boolean = True
            Using dlg As New RCD_PrintingWizard(Me, Me.m_recoverSetting)
                Dim result As DialogResult = dlg.ShowDialog()
                ' Only Abort keeps the wizard's state, so the next call opens it in recover mode;
                ' any other result starts fresh next time.
                Me.m_recoverSetting = If(result = DialogResult.Abort, dlg.PrtWizSetting, Nothing)
                If result = DialogResult.OK Then
                    Me.SetCursorBusy()
                    Try
                        Me.SetAppliPre()
                        ' The cast relies on PW_STATE and PRINTMETHOD listing members in the same
                        ' order; for example, PW_STATE_LAYOUT (1) becomes PRINTMETHOD_LAYOUT (1).
                        If Not Me.SetDriver(CType(dlg.PrtWizSetting.State, PRINTMETHOD), dlg.PrtWizSetting.State = PW_STATE.PW_STATE_FULLBLEED) Then
                            Throw New ExceptionCriticalError(Nothing)
                        End If
                        Me.SetAppli()
                        Me.RunPrint()
                        ' Reached only when every step returned, so the printer is stored only
                        ' after a completed print. An exception skips PrintSettingEnd entirely.
                        bCancel = False
                    Finally
                        Me.ResetSettings()
                    End Try
                End If
            End Using
            Me.PrintSettingEnd(bCancel)
        Catch ex As ExceptionBase
            ' Add-in exceptions show their own message; anything else is shown as a critical
            ' error.
            ex.ShowErrMsgBox()
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()
        Finally
            ' Runs on every exit, including the early returns, and pairs EndPFCHK with the
            ' StartPFCHK call above.
            Me.SetCursorIdle()
            Me.UnlockActiveDocument()
            PFCheck2.EndPFCHK("ShowPrintWizard")
        End Try
    End Sub

    ''' <summary>
    ''' バナー作成（Bannerボタン）：横向きでアプリの最大長、高さは選択中のロール幅
    ''' </summary>
    Public Sub CreateBanner()
        Try
            If Me.CheckSandBoxProc() Then
                Throw New ExceptionAppRestriction()
            End If
            If Not Me.PrintSettingStart() Then
                Return
            End If

            '対象プリンターのロールが未選択なら先頭のロール
            If Not Me.SDKSetting(False).Contains(Me.SDKSetting.PS_RollWidthName) Then
                ' SDKSetting(False) is the roll list for printing with margins; an empty list
                ' makes (0) throw.
                Me.SDKSetting.PS_RollWidthName = Me.SDKSetting(False)(0)
            End If
            ' Clamps the roll width into the host's allowed height range. For example, with a
            ' range of 1000 to 5588, a 6100 roll gives 5588 and a 3300 roll gives 3300.
            Dim height As Integer = Math.Min(Math.Max(Me.SDKSetting.DrvRollWidth, Me.AppPaperMinSize.Height), Me.AppPaperMaxSize.Height)

            ' Orientation is switched before the landscape size is written, and
            ' FitScaleToWholePage then runs against the resized page.
            Me.Orientation = ORIENTATION.LANDSCAPE
            Me.SrcPaperSize(ORIENTATION.LANDSCAPE) = New Size(Me.AppPaperMaxSize.Width, height)
            Me.FitScaleToWholePage()
            ' This path prints nothing itself, so the printer is stored right away.
            Me.PrintSettingEnd(False)

            Dim info As New BannerCreationInfo(Me)
            info.ShowDialog()
        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()
        End Try
    End Sub
End Class
