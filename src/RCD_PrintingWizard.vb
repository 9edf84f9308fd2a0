' Modal print wizard that loads printer, range and preview choices from the shared CommonBase and
' writes them back on Print. It hosts one UC_LayoutSettings page per state; each page switch or
' printer change builds a new page and disposes the old one. ChangePreviewImage computes the
' output paper and N-up into SDKSetting, then ChangePreviewImageBinding redraws the preview. Abort
' from the full-bleed dialog closes the form with PrtWizSetting intact, so CommonBase can reopen
' it in recover mode until the first page loads.
Imports LPSDKControllerLib

''' <summary>印刷ウィザード: プリンタ、設定ページ、印刷範囲、出力用紙のプレビュー</summary>
Partial Friend Class RCD_PrintingWizard

    Private m_comObj As CommonBase
    Private m_page As UC_LayoutSettings

    ''' <param name="recoverSetting">前回の状態 (Nothing: 新規)</param>
    Public Sub New(ByVal comObj As CommonBase, ByVal recoverSetting As PrtWizSetting)
        InitializeComponent()
        m_comObj = comObj
        ' Recover mode is on exactly when a saved setting was passed in.
        Me.IsRecoverMode = recoverSetting IsNot Nothing
        ' A passed-in setting is reused as the same object, so page changes update what CommonBase
        ' later keeps on Abort.
        Me.PrtWizSetting = If(recoverSetting, New PrtWizSetting())
    End Sub

    ''' <summary>前回の状態を引き継ぐか (開いて最初のページのLoadまで。以後のページは新規と同じ)</summary>
    Public Property IsRecoverMode As Boolean
    ''' <summary>表示中のページと変更率</summary>
    Public ReadOnly Property PrtWizSetting As PrtWizSetting

    ''' <summary>
    ''' Any failure while loading sets DialogResult to Cancel, which closes the dialog, so
    ''' ShowPrintWizard skips printing.
    ''' </summary>
    Private Sub RCD_PrintingWizard_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = String.Format(My.Resources.Resource.RCSTR_PW_Title, m_comObj.AppActiveFileName)
            Me.RCBTN_IMAGESIZE.Text = My.Resources.Resource.RCSTR_PW_ImageSize
            Me.RCBTN_LAYOUT.Text = My.Resources.Resource.RCSTR_PW_Layout
            Me.RCBTN_FULLBLEED.Text = My.Resources.Resource.RCSTR_PW_FullBleed
            Me.RCBTN_BINDING.Text = My.Resources.Resource.RCSTR_PW_Binding
            Me.RCST_Printer.Text = My.Resources.Resource.RCSTR_PW_Printer
            Me.RCGB_Range.Text = My.Resources.Resource.RCSTR_PW_Range
            Me.RCRB_All.Text = My.Resources.Resource.RCSTR_PW_RangeAll
            Me.RCRB_Current.Text = My.Resources.Resource.RCSTR_PW_RangeCurrent
            Me.RCRB_FromTo.Text = My.Resources.Resource.RCSTR_PW_RangeFromTo
            Me.RCCB_Preview.Text = My.Resources.Resource.RCSTR_PW_Preview
            Me.RCBTN_PRINT.Text = My.Resources.Resource.RCSTR_PW_Print
            Me.RCBTN_CANCEL.Text = My.Resources.Resource.RCSTR_PW_Cancel

            Me.RCCMB_Printer.Items.AddRange(LPSDKLib.LPSDK.GetPrinterNames())
            ' This fires SelectedIndexChanged, but the handler exits because the name already
            ' equals TargetPrinter, so the driver is not reopened.
            Me.RCCMB_Printer.SelectedItem = m_comObj.TargetPrinter
            ' Exactly one radio button matches the stored range; checking RCRB_FromTo also enables
            ' the page boxes through its CheckedChanged handler.
            Me.RCRB_All.Checked = (m_comObj.PrintOutRange = RANGE.ALL)
            Me.RCRB_Current.Checked = (m_comObj.PrintOutRange = RANGE.CURRENT)
            Me.RCRB_FromTo.Checked = (m_comObj.PrintOutRange = RANGE.FROMTO)
            ' FromPage and ToPage stay 0 until the first print, so they are raised to at least 1
            ' here.
            Me.RCUD_From.Value = Math.Max(1, m_comObj.FromPage)
            Me.RCUD_To.Value = Math.Max(1, m_comObj.ToPage)
            Me.RCCB_Preview.Checked = m_comObj.SDKSetting.PS_Preview
            Me.RCBTN_BINDING.Checked = m_comObj.UISettings.IsBinding

            ' Recover mode resumes the saved page; otherwise the wizard opens on the image-size
            ' page.
            Me.ShowPage(If(Me.IsRecoverMode, Me.PrtWizSetting.State, PW_STATE.PW_STATE_IMAGESIZE))
        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try
    End Sub

    ''' <summary>新しい設定ページを表示 (前のページは破棄)</summary>
    Private Sub ShowPage(ByVal state As PW_STATE)
        ' The old page is kept aside so it can be disposed only after it leaves the panel.
        Dim oldPage As UC_LayoutSettings = m_page

        ' Recorded before the page is created, so anything reading PrtWizSetting, including
        ' ChangePreviewImage's Select, sees the new state.
        Me.PrtWizSetting.State = state
        Me.RCBTN_IMAGESIZE.Checked = (state = PW_STATE.PW_STATE_IMAGESIZE)
        Me.RCBTN_LAYOUT.Checked = (state = PW_STATE.PW_STATE_LAYOUT)
        Me.RCBTN_FULLBLEED.Checked = (state = PW_STATE.PW_STATE_FULLBLEED)

        m_page = New UC_LayoutSettings(Me, m_comObj, state)
        ' Clears recover mode on the first page's Load, after which ChangePreviewImage starts
        ' recording the rate. Later pages add the same handler, which has no further effect.
        AddHandler m_page.Load, Sub() Me.IsRecoverMode = False
        m_page.Dock = DockStyle.Fill
        ' Controls.Clear only detaches the old page; the Dispose call below releases it.
        Me.RCP_Page.Controls.Clear()
        If oldPage IsNot Nothing Then oldPage.Dispose()
        Me.RCP_Page.Controls.Add(m_page)
    End Sub

    ''' <summary>ページ切り替え (フチなしは NoMarginInfo の確認後)</summary>
    Private Sub RCBTN_State_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RCBTN_IMAGESIZE.Click, RCBTN_LAYOUT.Click, RCBTN_FULLBLEED.Click
        Try
            Dim state As PW_STATE = PW_STATE.PW_STATE_IMAGESIZE
            If sender Is Me.RCBTN_LAYOUT Then state = PW_STATE.PW_STATE_LAYOUT
            If sender Is Me.RCBTN_FULLBLEED Then state = PW_STATE.PW_STATE_FULLBLEED
            ' Clicking the button of the page already shown does nothing, so its settings are not
            ' rebuilt.
            If state = Me.PrtWizSetting.State Then Exit Sub

            ' Full bleed needs confirmation first: Abort closes the whole wizard, Cancel keeps the
            ' current page, and any other result continues to ShowPage.
            If state = PW_STATE.PW_STATE_FULLBLEED Then
                Using dlg As New NoMarginInfo(m_comObj)
                    Select Case dlg.ShowDialog()
                        Case Windows.Forms.DialogResult.Abort
                            'アプリに戻る: 今の状態のまま閉じ、次回は復元モード
                            Me.DialogResult = Windows.Forms.DialogResult.Abort
                            Exit Sub
                        Case Windows.Forms.DialogResult.Cancel
                            Exit Sub
                    End Select
                End Using
            End If
            Me.ShowPage(state)
        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()
        End Try
    End Sub

    Private Sub RCCMB_Printer_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RCCMB_Printer.SelectedIndexChanged
        Try
            Dim name As String = CStr(Me.RCCMB_Printer.SelectedItem)
            ' Nothing means no selection. An unchanged name is skipped so the driver is not
            ' reopened, as happens for the selection made during Load.
            If name Is Nothing OrElse name = m_comObj.TargetPrinter Then Exit Sub
            'ドライバを開き直し、ロール幅一覧のためにページを作り直す
            m_comObj.TargetPrinter = name
            ' The page is rebuilt for the same state, so its roll list comes from the new driver.
            Me.ShowPage(Me.PrtWizSetting.State)
        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()
        End Try
    End Sub

    Private Sub RCBTN_BINDING_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RCBTN_BINDING.CheckedChanged
        Try
            ' The comparison stops recursion: ChangePreviewImageBinding sets
            ' RCBTN_BINDING.Checked, which raises this event again with equal values.
            If m_comObj.UISettings.IsBinding <> Me.RCBTN_BINDING.Checked Then
                m_comObj.UISettings.IsBinding = Me.RCBTN_BINDING.Checked
                Me.ChangePreviewImageBinding()
            End If
        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()
        End Try
    End Sub

    Private Sub RCRB_FromTo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RCRB_FromTo.CheckedChanged
        ' The page boxes are editable only while the FROMTO range is chosen.
        Me.RCUD_From.Enabled = Me.RCRB_FromTo.Checked
        Me.RCUD_To.Enabled = Me.RCRB_FromTo.Checked
    End Sub

    ''' <summary>印刷 (DialogResult.OK): 範囲とプレビュー指定を渡す</summary>
    Private Sub RCBTN_PRINT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RCBTN_PRINT.Click
        Try
            ' FROMTO wins over CURRENT, and ALL is used when neither is checked; both page numbers
            ' are saved whatever the range.
            m_comObj.PrintOutRange = If(Me.RCRB_FromTo.Checked, RANGE.FROMTO, If(Me.RCRB_Current.Checked, RANGE.CURRENT, RANGE.ALL))
            m_comObj.FromPage = CInt(Me.RCUD_From.Value)
            m_comObj.ToPage = CInt(Me.RCUD_To.Value)
            m_comObj.SDKSetting.PS_Preview = Me.RCCB_Preview.Checked
        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try
    End Sub

    ''' <summary>N-up の列数 x 行数 (1ページなら 1x1)</summary>
    Private Shared Function NupGrid(ByVal nup As Integer) As Size
        Dim ix As Integer = Array.IndexOf({2, 4, 6, 8, 9, 16}, nup)
        ' Example: 6 is at index 2, giving 3 columns x 2 rows, and 9 gives 3 x 3; any value not
        ' listed, such as 1 or 3, gives 1 x 1.
        Return If(ix < 0, New Size(1, 1), New Size({2, 2, 3, 4, 3, 4}(ix), {1, 2, 2, 2, 3, 4}(ix)))
    End Function

    ''' <summary>出力用紙とN-upをドライバ設定に入れ、変更率を記録してプレビューを更新</summary>
    Public Sub ChangePreviewImage(ByVal rate As Integer)
        Dim sdk As SDKSetting = m_comObj.SDKSetting
        Dim margin As Size = sdk.DrvMarginSize
        Dim paper As Size
        Dim nup As Integer = 1

        Select Case Me.PrtWizSetting.State
            Case PW_STATE.PW_STATE_LAYOUT
                'ロール幅(余白除く)を格子に分割、セルは入力用紙の縦横比
                nup = m_comObj.UISettings.NUP
                Dim grid As Size = NupGrid(nup)
                ' VB's / yields Double, so the cell width is not truncated.
                Dim cellW As Double = (sdk.DrvRollWidth - margin.Width) / grid.Width
                ' Example: roll 6100, margin 60 x 60, 4-up gives a 2 x 2 grid and cells 3020 wide.
                ' An input of 2100 x 2970 gives cell height 4271.14, times 2 rows = 8542.29,
                ' rounded to 8542, plus 60 = 8602.
                paper = New Size(sdk.DrvRollWidth, CInt(cellW * sdk.PS_InPaperHeight / sdk.PS_InPaperWidth * grid.Height) + margin.Height)
            Case PW_STATE.PW_STATE_FULLBLEED
                ' Full bleed ignores margins and the rate; nup stays 1.
                paper = m_comObj.CalcRollFitSize(True, False)
            Case Else
                ' Image-size mode strips the margin from the roll-fit size, scales only the image,
                ' then adds the margin back.
                Dim img As Size = m_comObj.CalcRollFitSize(False, False) - margin
                ' Example: roll fit 6100 x 8602 with margin 60 x 60 gives an image of 6040 x 8542.
                ' At rate 50 that becomes 3020 x 4271, so the paper is 3080 x 4331.
                paper = New Size(CInt(img.Width * rate / 100) + margin.Width, CInt(img.Height * rate / 100) + margin.Height)
        End Select

        ' These values stay in SDKSetting, where SetDriverWD later passes them to the driver.
        sdk.PS_OutPaperWidth = paper.Width
        sdk.PS_OutPaperHeight = paper.Height
        sdk.PS_Nup = nup
        sdk.PS_NupOrder = m_comObj.UISettings.NupOrder
        ' While in recover mode, the saved rate is not overwritten.
        If Not Me.IsRecoverMode Then Me.PrtWizSetting.ImageSizeRate = rate
        Me.ChangePreviewImageBinding()
    End Sub

    ''' <summary>中綴じをボタンとドライバ設定に合わせ、用紙を描き直す (折り線は中綴じ時)</summary>
    Public Sub ChangePreviewImageBinding()
        Dim sdk As SDKSetting = m_comObj.SDKSetting
        Dim pw As Integer = sdk.PS_OutPaperWidth
        Dim ph As Integer = sdk.PS_OutPaperHeight
        Dim bmp As New Bitmap(Me.RCPB_Preview.ClientSize.Width, Me.RCPB_Preview.ClientSize.Height)

        ' Setting Checked re-raises the binding handler, which returns because the values already
        ' agree.
        Me.RCBTN_BINDING.Checked = m_comObj.UISettings.IsBinding
        ' The binding flag is copied on every redraw, so the driver setting follows the button.
        sdk.PS_Binding = m_comObj.UISettings.IsBinding

        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Me.RCPB_Preview.BackColor)
            ' With a non-positive size, only the background is drawn, but the size text below is
            ' still updated.
            If pw > 0 AndAlso ph > 0 Then
                '灰色の帯がロール幅、白が用紙
                Dim rollW As Integer = Math.Max(sdk.DrvRollWidth, pw)
                ' Fits the wider of roll and paper, plus 10 px on each side. Example: a 300 x 400
                ' bitmap, roll 6100 and paper height 8602 give min(280/6100, 380/8602) ≈ 0.0442,
                ' so height limits the scale.
                Dim sc As Single = Math.Min((bmp.Width - 20) / rollW, (bmp.Height - 20) / ph)
                ' Centres the paper in the bitmap.
                Dim rc As New RectangleF((bmp.Width - pw * sc) / 2, (bmp.Height - ph * sc) / 2, pw * sc, ph * sc)
                g.FillRectangle(Brushes.LightGray, (bmp.Width - rollW * sc) / 2, 0, rollW * sc, bmp.Height)
                g.FillRectangle(Brushes.White, rc)

                'セルを並び順に番号付け
                Dim mg As Size = If(Me.PrtWizSetting.State = PW_STATE.PW_STATE_FULLBLEED, Size.Empty, sdk.DrvMarginSize)
                Dim grid As Size = NupGrid(sdk.PS_Nup)
                Dim cw As Single = (pw - mg.Width) * sc / grid.Width
                Dim ch As Single = (ph - mg.Height) * sc / grid.Height
                For ix As Integer = 0 To grid.Width * grid.Height - 1
                    Dim col As Integer = ix Mod grid.Width
                    Dim row As Integer = ix \ grid.Width
                    ' LR_TB fills rows left to right. Other orders fill columns top to bottom, and
                    ' TB_RL mirrors the columns to start on the right. Example for TB_RL 2 x 2:
                    ' cell 1 is column 1 row 0, cell 2 is column 1 row 1, and cell 3 is column 0
                    ' row 0.
                    If sdk.PS_NupOrder <> NUPORDER.NUPORDER_LR_TB Then
                        col = ix \ grid.Height
                        row = ix Mod grid.Height
                        If sdk.PS_NupOrder = NUPORDER.NUPORDER_TB_RL Then col = grid.Width - 1 - col
                    End If
                    ' Half the margin on each side centres the cell block inside the paper.
                    Dim x As Single = rc.X + mg.Width * sc / 2 + col * cw
                    Dim y As Single = rc.Y + mg.Height * sc / 2 + row * ch
                    g.FillRectangle(Brushes.AliceBlue, x, y, cw, ch)
                    g.DrawRectangle(Pens.SteelBlue, x, y, cw, ch)
                    g.DrawString(CStr(ix + 1), Me.Font, Brushes.Black, x + 2, y + 2)
                Next
                g.DrawRectangle(Pens.Black, rc.X, rc.Y, rc.Width, rc.Height)

                ' The binding fold is drawn as a dashed red line at the paper's horizontal centre.
                If m_comObj.UISettings.IsBinding Then
                    Using pen As New Pen(Color.Red)
                        pen.DashStyle = Drawing2D.DashStyle.Dash
                        g.DrawLine(pen, rc.X + rc.Width / 2, rc.Y, rc.X + rc.Width / 2, rc.Bottom)
                    End Using
                End If
            End If
        End Using

        ' The previous bitmap is disposed before it is replaced; the new one is released on the
        ' next redraw.
        If Me.RCPB_Preview.Image IsNot Nothing Then Me.RCPB_Preview.Image.Dispose()
        Me.RCPB_Preview.Image = bmp
        If m_comObj.UseInch Then
            ' Sizes are in 0.1 mm, so /254 gives inches and /10 gives millimetres; for example,
            ' 6100 shows as about 24.02 in or 610 mm.
            Me.RCST_Size.Text = String.Format(My.Resources.Resource.RCSTR_PW_SizeInch, pw / 254, ph / 254)
        Else
            Me.RCST_Size.Text = String.Format(My.Resources.Resource.RCSTR_PW_SizeMM, pw / 10, ph / 10)
        End If
    End Sub

End Class
