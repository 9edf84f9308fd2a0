Option Strict On

Imports LPSDKControllerLib

Partial Friend Class UC_LayoutSettings
    '現状のレイアウトに追加されていない並びは考慮せず

    Private m_mainDlg As RCD_PrintingWizard
    ''' <summary>
    ''' Shared settings object: the handlers here write the roll width, output paper size and N-up
    ''' choices into its SDKSetting and UISettings, and the main dialog's preview calls then run on
    ''' those values.
    ''' </summary>
    Private m_comObj As CommonBase
    Private m_state As PW_STATE
    ''' <summary>
    ''' True only in the full-bleed state; it is passed to SDKSetting to pick the roll width list
    ''' and to CalcRollFitSize.
    ''' </summary>
    Private m_bNoMargin As Boolean          '余白の有無
    ''' <summary>
    ''' Set only at the end of a successful Load, so BindingButtonStateChange skips the binding
    ''' preview redraw while the page is still loading.
    ''' </summary>
    Private m_bLoaded As Boolean

    ''' <summary>
    ''' Pages per sheet plus placement order; one is stored in each layout ListViewItem.Tag and
    ''' copied into UISettings when that item is selected.
    ''' </summary>
    Public Structure NupItem
        ''' <summary>
        ''' １シートあたりのページ数
        ''' </summary>
        ''' <remarks></remarks>
        Dim iNup As Integer
        ''' <summary>
        ''' 配置の順
        ''' </summary>
        ''' <remarks></remarks>
        Dim noOrder As NUPORDER
    End Structure

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="mainDlg">親ダイアログ</param>
    ''' <param name="comObj">Excel,Word,Powerpointの処理を行うクラス</param>
    ''' <param name="state">現在の設定対象</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef mainDlg As RCD_PrintingWizard, ByRef comObj As CommonBase, ByVal state As PW_STATE)

        MyBase.New()
        m_mainDlg = mainDlg
        m_comObj = comObj
        m_state = state
        ' The same state later decides, through ShowHideControls, which panel is visible.
        m_bNoMargin = (state = PW_STATE.PW_STATE_FULLBLEED)
        InitializeComponent()

        ' The list is in List view, so owner drawing takes each item's images from SmallImageList;
        ' swapping it here makes every layout icon use the landscape set, which has the same 11
        ' positions.
        If m_comObj.Orientation <> ORIENTATION.PORTRAIT Then
            RCLV_Layout.SmallImageList = NupListLand
        End If

    End Sub

    ''' <summary>
    ''' ロード時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UC_LayoutSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim ix As Integer
            ' Upper bound 10 gives 11 entries, one per layout item and per image in NupList,
            ' matched by index.
            Dim nupItems(10) As NupItem
            Dim NupValue() As Integer
            Dim strRollWidth As String

            'ImageSizeを割り当てる
            RCTB_ImageSize.DataBindings.Add( _
                New System.Windows.Forms.Binding("Value", Me.RCUD_ImageSize, "Value", False, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
            ' Wired by hand after the binding exists, so trackbar moves reach this handler through
            ' the bound up-down control.
            AddHandler Me.RCUD_ImageSize.ValueChanged, AddressOf RCUD_ImageSize_ValueChanged
            '印刷可能かの確認
            BindingButtonStateChange(RCTB_ImageSize.Value)

            ' Read before DataSource is set, because binding the combo can raise
            ' SelectedIndexChanged, whose handler overwrites PS_RollWidthName with the combo text.
            strRollWidth = m_comObj.SDKSetting.PS_RollWidthName

            'バインディングデータを設定する
            RCCMB_RollWidth.DataSource = m_comObj.SDKSetting(m_bNoMargin)

            'もしあればデフォルト値を設定する
            If strRollWidth IsNot Nothing Then
                ' In a DropDownList, setting Text selects the matching entry, which raises
                ' SelectedIndexChanged and recomputes the minimum scale for that width.
                RCCMB_RollWidth.Text = strRollWidth
            End If

            ShowHideControls(m_state)

            '拡大縮小除く１ページ目
            nupItems(0).iNup = 2
            ' Index 0 is the only 2-up entry; it has a single order.
            nupItems(0).noOrder = NUPORDER.NUPORDER_LR_TB

            NupValue = New Integer() {4, 6, 8, 9, 16}
            ' Each count fills two neighbouring slots: ix = 0 gives 4-up at indices 1 and 2, ix =
            ' 4 gives 16-up at indices 9 and 10, each pair differing only in order.
            For ix = 0 To NupValue.Length - 1
                '拡大縮小１ページ目
                nupItems(ix * 2 + 1).iNup = NupValue(ix)
                nupItems(ix * 2 + 1).noOrder = NUPORDER.NUPORDER_TB_LR
                '拡大縮小２ページ目
                nupItems(ix * 2 + 2).iNup = NupValue(ix)
                nupItems(ix * 2 + 2).noOrder = NUPORDER.NUPORDER_TB_RL
            Next

            ' Tags are assigned only in the layout state, the only state in which the layout panel
            ' is shown.
            If m_state = PW_STATE.PW_STATE_LAYOUT Then

                '前回の選択を保持
                For Each item As System.Windows.Forms.ListViewItem In RCLV_Layout.Items

                    Dim i As Integer = item.Index
                    item.Tag = nupItems(i)

                    ' Selecting the item that matches the stored NUP and order raises
                    ' ItemSelectionChanged, which writes the same values back and refreshes the
                    ' preview.
                    If m_comObj.UISettings.NUP = nupItems(i).iNup AndAlso m_comObj.UISettings.NupOrder = nupItems(i).noOrder Then
                        item.Selected = True
                        item.Focused = True
                        item.EnsureVisible()
                    End If

                Next
            End If

            'ロール幅コンボボックスにフォーカスを当てる
            Me.RCCMB_RollWidth.Focus()

            '再レイアウト時にイメージサイズ変更率を復元する
            If m_mainDlg.IsRecoverMode Then
                ' This raises ValueChanged before m_bLoaded is set, so the preview and binding
                ' button follow the restored rate without a binding preview redraw.
                RCUD_ImageSize.Value = m_mainDlg.PrtWizSetting.ImageSizeRate
            End If
            m_bLoaded = True

        Catch ex As ExceptionBase
            ' Any failure cancels the parent dialog, which closes it.
            ex.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try
    End Sub

    ''' <summary>
    ''' 各項目の表示・非表示
    ''' </summary>
    ''' <param name="state"></param>
    ''' <remarks></remarks>
    Public Sub ShowHideControls(ByVal state As Integer)

        ' Takes an Integer and compares it with PW_STATE members; any other value leaves both
        ' panels as they are.
        Select Case state
            Case PW_STATE.PW_STATE_IMAGESIZE
                RCP_ImageSize.Visible = True
                RCP_Layout.Visible = False
            Case PW_STATE.PW_STATE_LAYOUT
                RCP_ImageSize.Visible = False
                RCP_Layout.Visible = True
            Case PW_STATE.PW_STATE_FULLBLEED
                RCP_ImageSize.Visible = False
                RCP_Layout.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' ロール幅の変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RCCMB_RollWidth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RCCMB_RollWidth.SelectedIndexChanged
        Dim yMin As Integer
        Dim headAreaY As Integer
        Dim headAreaX As Integer

        Try

            ' The new width name is stored before the fit size and driver sizes below are read.
            m_comObj.SDKSetting.PS_RollWidthName = RCCMB_RollWidth.Text

            'ExcelはPRN上も上固定、下は変動
            Dim sizeBase As Drawing.Size = m_comObj.CalcRollFitSize(m_bNoMargin, False)

            yMin = m_comObj.SDKSetting.DrvUDPMinSize.Height

            headAreaY = m_comObj.SDKSetting.DrvMarginSize.Height
            ' These margins and yMin give the smallest scale: for each axis (yMin - margin) * 100
            ' / (size - margin) + 0.5, the larger of the two, rounded by CInt, capped at 100. With
            ' yMin 1000, width 10000, margin X 100, height 3200, margin Y 200: 9.59 and 27.17, so
            ' the minimum is 27.
            headAreaX = m_comObj.SDKSetting.DrvMarginSize.Width

            'ロール幅が0pxの時でも印刷出来るようにする。
            RCUD_ImageSize.Minimum = Math.Min(CInt(Math.Max((yMin - headAreaX) * 100 / (sizeBase.Width - headAreaX) + 0.5,
                                (yMin - headAreaY) * 100 / (sizeBase.Height - headAreaY) + 0.5)), 100)

            'スライドバーの拡大率も最小拡大率まで縮小する
            RCTB_ImageSize.Minimum = CInt(RCUD_ImageSize.Minimum)

            ' Disabled when the computed minimum hit the cap of 100, leaving no room to shrink.
            RCPL_MinusSize.Enabled = RCTB_ImageSize.Minimum <> RCTB_ImageSize.Maximum

            '縮小可能な限度を表示
            RCST_ImageSizeUnit.Text = String.Format(My.Resources.Resource.RCSTR_ImageSizeUnit, RCTB_ImageSize.Minimum)

            '拡大率再設定
            RCUD_ImageSize.Value = 100
            ' Both controls go back to 100; if the value was already 100 no ValueChanged fires,
            ' which is why the preview is refreshed directly below.
            RCTB_ImageSize.Value = 100


            'プリンタ出力用紙サイズ再計算
            m_comObj.SDKSetting.PS_OutPaperWidth = 0
            ' Zeroing both values marks the output paper size for recalculation after the width
            ' change.
            m_comObj.SDKSetting.PS_OutPaperHeight = 0

            'プレビュー
            m_mainDlg.ChangePreviewImage(100)
        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try

    End Sub

    ''' <summary>
    ''' 並び順（枚数含め）の選択時に該当項目を更新
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RCLV_Layout_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles RCLV_Layout.ItemSelectionChanged

        Dim nupItem As NupItem

        ' Deselecting the old item also raises this event with IsSelected False; only the newly
        ' selected item updates the settings.
        If e.IsSelected Then
            ' Relies on the Tag assigned in Load.
            nupItem = DirectCast(e.Item.Tag, NupItem)

            m_comObj.UISettings.NUP = nupItem.iNup
            m_comObj.UISettings.NupOrder = nupItem.noOrder

            'プレビュー
            m_mainDlg.ChangePreviewImage(100)
        End If
    End Sub

    ''' <summary>
    ''' 並び順（枚数含め）の描画（とくに枠線）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RCLV_Layout_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles RCLV_Layout.DrawItem
        '選択されているか否かで枠線の表示を制御

        Dim rcItem As Rectangle = e.Bounds

        ' The background depends on whether the item is selected and whether the list has focus;
        ' unselected items get a third colour. It is set only when it changes, since setting it
        ' repaints the list, which would paint it again without end.
        Dim backColor As Color = ColorTranslator.FromWin32(16777215)
        If e.Item.Selected Then
            If RCLV_Layout.Focused Then
                backColor = ColorTranslator.FromWin32(8438015)
            Else
                backColor = ColorTranslator.FromWin32(12640511)
            End If
        End If
        If e.Item.BackColor <> backColor Then
            e.Item.BackColor = backColor
        End If
        e.DrawBackground()

        e.DrawFocusRectangle()

        ' Only the icon is drawn, at the item's top-left corner; ImageIndex picks the picture from
        ' whichever image list was set in the constructor.
        e.Item.ImageList.Draw(e.Graphics, New Point(rcItem.Left, rcItem.Top), e.Item.ImageIndex)

    End Sub

    ''' <summary>
    ''' 変更されたイメージサイズがボタンの有効、無効に影響する場合適切に変更する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RCUD_ImageSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            'RevTrackBarが下限の時
            RCPL_MinusSize.Enabled = (RCUD_ImageSize.Value <> RCTB_ImageSize.Minimum)

            'RevTrackBarが上限の時
            RCPL_PlusSize.Enabled = (RCUD_ImageSize.Value <> RCTB_ImageSize.Maximum)

            ' The preview is skipped until Load has bound the roll width list.
            If RCCMB_RollWidth.DataSource IsNot Nothing AndAlso m_mainDlg IsNot Nothing Then
                'プレビューの更新
                m_mainDlg.ChangePreviewImage(CInt(RCUD_ImageSize.Value))
            End If
            '印刷可能かの確認
            BindingButtonStateChange(CInt(RCUD_ImageSize.Value))
        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' 拡大率「＋」ボタンクリック時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RCPL_PlusSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RCPL_PlusSize.Click, RCPL_PlusSize.DoubleClick
        Try
            'RevTrackBar
            RCTB_ImageSize.Value = Math.Min(RCTB_ImageSize.Maximum, RCTB_ImageSize.Value + RCTB_ImageSize.LargeChange)

        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try
    End Sub

    ''' <summary>
    ''' 拡大率「－」をクリックされたときの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RCPL_MinusSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RCPL_MinusSize.Click, RCPL_MinusSize.DoubleClick
        Try
            'RevTrackBar
            RCTB_ImageSize.Value = Math.Max(RCTB_ImageSize.Minimum, RCTB_ImageSize.Value - RCTB_ImageSize.LargeChange)

        Catch ex As ExceptionBase
            ex.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Dim exTemp As New ExceptionCriticalError(Nothing)
            exTemp.ShowErrMsgBox()

            'ダイアログを強制的に閉じる
            m_mainDlg.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try
    End Sub

    ''' <summary>
    ''' Bookletのみの機能で発生するので強制的にオフにする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindingButtonStateChange(ByVal value As Integer)
        'すでにMS office 2003以降に作成されたファイル以外ではXLLS形式以外で保存エラーが出る為
        'それに該当する場合は中綴じを使用できない
        If m_comObj.UISettings.BindingIsForceDisabled Then
            ' Once forced off, the button stays disabled whatever the scale, and IsBinding is left
            ' unchanged.
            m_mainDlg.RCBTN_BINDING.Enabled = False
            Exit Sub
        ElseIf m_comObj.IsXLRapidAnalysis() Then
            '最後の2003で作成する際に保存エラーが出る為それに該当する場合は中綴じを使用できない
            m_comObj.UISettings.BindingIsForceDisabled = True
            ' Setting the flag sends every later call through the first branch, so the binding
            ' preview is redrawn only this once.
            m_mainDlg.RCBTN_BINDING.Enabled = False
            'プレビュー再描画
            m_mainDlg.ChangePreviewImageBinding()
            Exit Sub
        End If

        '100以外の時は印刷拡大縮小は中綴じが反映されない為不可に変更する
        If value <> 100 Then
            ' Any scale other than 100 clears the binding choice and disables the button, for
            ' example 99 or 27.
            m_comObj.UISettings.IsBinding = False
            m_mainDlg.RCBTN_BINDING.Enabled = False
            If m_bLoaded Then
                'プレビュー再描画
                m_mainDlg.ChangePreviewImageBinding()
            End If
        Else
            ' Returning to 100 only re-enables the button; IsBinding stays False until the user
            ' turns binding back on.
            m_mainDlg.RCBTN_BINDING.Enabled = True
        End If

    End Sub

End Class
