Friend Class NoMarginInfo

    Private m_commonObj As CommonBase  'コモンクラス
    Private WithEvents m_cancelBtn As Button    ' Enterでの暴発を防ぐためのキャンセルボタン

    Public Sub New(ByVal commonObj As CommonBase)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_commonObj = commonObj

    End Sub

    Private Sub NoMarginInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.Resource.RCSTR_Information                        ' タイトル
        Label_InfoIcon.Image = SystemIcons.Information.ToBitmap()      ' インフォアイコン

        CB_NeverShow.Text = My.Resources.Resource.RCSTR_MsgDlgNeverShow         ' "次回から表示しない"

        ' ----------------------------------------------------------------
        ' Enterキーでの暴発を防ぐため画面外のキャンセルボタンを出す
        ' ----------------------------------------------------------------
        m_cancelBtn = New Button
        ' The designer made Btn_OK the cancel button; replacing it with this hidden button sends
        ' Esc to Btn_Cancel_Click instead of running Btn_OK's choice and option save.
        Me.Controls.Add(m_cancelBtn)
        Me.CancelButton = m_cancelBtn
        ' Negative coordinates put the button outside the client area, and with TabStop off it
        ' cannot be reached by Tab.
        m_cancelBtn.Location = New Point(-m_cancelBtn.Width, -m_cancelBtn.Height)
        m_cancelBtn.TabStop = False
    End Sub

    ''ユーザーオプションを見てダイアログを表示するかどうか判断する
    Public Overloads Function ShowDialog() As DialogResult
        ' When the user has turned the dialog off, Ignore is returned, the same result as choosing
        ' continue, so callers go on.
        If Options.ShowNMInfo = True Then
            Return MyBase.ShowDialog()
        Else
            Return Windows.Forms.DialogResult.Ignore             ' コールなし
        End If
    End Function

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        If RB_Continue.Checked Then
            ' These results replace the Cancel that the designer set on Btn_OK.
            Me.DialogResult = Windows.Forms.DialogResult.Ignore ' 作業を続ける
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Abort  ' アプリに戻る
        End If

        ' Saved only on this path; a checked box makes later ShowDialog calls return Ignore
        ' without showing the form.
        Options.ShowNMInfo = Not CB_NeverShow.Checked

        'フォーム閉じる
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_cancelBtn.Click
        ' Esc ends here with Cancel and leaves Options unchanged.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        'フォーム閉じる
        Me.Close()
    End Sub

End Class
