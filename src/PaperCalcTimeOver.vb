Friend Class PaperCalcTimeOver

    Private m_commonObj As CommonBase  'コモンクラス
    Private WithEvents m_cancelBtn As Button    ' Enterでの暴発を防ぐためのキャンセルボタン

    Public Sub New(ByVal commonObj As CommonBase)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_commonObj = commonObj

    End Sub

    'ユーザーオプションを見てダイアログを表示するかどうか判断する
    Public Overloads Function ShowDialog() As DialogResult
        ' A suppressed dialog reports Yes, the same result as pressing Yes_Button, so callers
        ' carry on.
        If Options.ShowPaperCalcTimeOver = True Then
            Return MyBase.ShowDialog()
        Else
            Return Windows.Forms.DialogResult.Yes             ' コールなし
        End If
    End Function

    Private Sub PaperCalcTimeOver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = My.Resources.Resource.RCSTR_Information                        ' タイトル
        Label_InfoIcon.Image = SystemIcons.Information.ToBitmap()      ' インフォアイコン

        CB_NeverShow.Text = My.Resources.Resource.RCSTR_MsgDlgNeverShow         ' "次回から表示しない"

        ' The message text comes from resources at load time and replaces the designer text.
        LBL_Message.Text = My.Resources.Resource.ERR_ExcelBigData

        Yes_Button.Text = My.Resources.Resource.RCSTR_TB_BtnName_Yes
        No_Button.Text = My.Resources.Resource.RCSTR_TB_BtnName_No

        ' ----------------------------------------------------------------
        ' Enterキーでの暴発を防ぐため画面外のキャンセルボタンを出す
        ' ----------------------------------------------------------------
        m_cancelBtn = New Button
        Me.Controls.Add(m_cancelBtn)
        ' Esc goes to this hidden button, so it presses neither Yes nor No and never reaches
        ' saveAndClose.
        Me.CancelButton = m_cancelBtn
        ' Negative coordinates put the button outside the client area, and with TabStop off it
        ' cannot be reached by Tab.
        m_cancelBtn.Location = New Point(-m_cancelBtn.Width, -m_cancelBtn.Height)
        m_cancelBtn.TabStop = False
    End Sub

    Private Sub PaperCalcTimeOver_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Brings the dialog to the foreground once it is visible.
        Me.Activate()

    End Sub

    Private Sub Yes_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yes_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes

        'フォーム閉じる
        saveAndClose()
    End Sub

    Private Sub No_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles No_Button.Click
        ' The designer gives No_Button the result No, but this sets Cancel before closing, so
        ' callers see Cancel for No.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        'フォーム閉じる
        saveAndClose()
    End Sub

    Private Sub saveAndClose()
        ' Both buttons pass through here, so the checkbox is saved whichever is pressed; checked
        ' means later ShowDialog calls return Yes without showing.
        Options.ShowPaperCalcTimeOver = Not CB_NeverShow.Checked

        Me.Close()
    End Sub

End Class
