<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RCD_PrintingWizard
    Inherits Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RCBTN_IMAGESIZE = New RadioButton()
        Me.RCBTN_LAYOUT = New RadioButton()
        Me.RCBTN_FULLBLEED = New RadioButton()
        Me.RCST_Printer = New Label()
        Me.RCCMB_Printer = New ComboBox()
        Me.RCP_Page = New Panel()
        Me.RCPB_Preview = New PictureBox()
        Me.RCST_Size = New Label()
        Me.RCBTN_BINDING = New CheckBox()
        Me.RCGB_Range = New GroupBox()
        Me.RCRB_All = New RadioButton()
        Me.RCRB_Current = New RadioButton()
        Me.RCRB_FromTo = New RadioButton()
        Me.RCUD_From = New NumericUpDown()
        Me.RCUD_To = New NumericUpDown()
        Me.RCCB_Preview = New CheckBox()
        Me.RCBTN_PRINT = New Button()
        Me.RCBTN_CANCEL = New Button()
        Me.RCGB_Range.SuspendLayout()
        Me.SuspendLayout()
        'ページ切り替え (選択状態はコードで設定)
        Me.RCBTN_IMAGESIZE.Appearance = Appearance.Button
        Me.RCBTN_IMAGESIZE.AutoCheck = False
        Me.RCBTN_IMAGESIZE.Location = New Point(12, 12)
        Me.RCBTN_IMAGESIZE.TextAlign = ContentAlignment.MiddleCenter
        Me.RCBTN_LAYOUT.Appearance = Appearance.Button
        Me.RCBTN_LAYOUT.AutoCheck = False
        Me.RCBTN_LAYOUT.Location = New Point(120, 12)
        Me.RCBTN_LAYOUT.TextAlign = ContentAlignment.MiddleCenter
        Me.RCBTN_FULLBLEED.Appearance = Appearance.Button
        Me.RCBTN_FULLBLEED.AutoCheck = False
        Me.RCBTN_FULLBLEED.Location = New Point(228, 12)
        Me.RCBTN_FULLBLEED.TextAlign = ContentAlignment.MiddleCenter
        Me.RCST_Printer.Location = New Point(12, 49)
        Me.RCCMB_Printer.DropDownStyle = ComboBoxStyle.DropDownList
        Me.RCCMB_Printer.Location = New Point(116, 46)
        Me.RCCMB_Printer.Size = New Size(216, 21)
        Me.RCP_Page.Location = New Point(12, 76)
        Me.RCP_Page.Size = New Size(320, 256)
        Me.RCPB_Preview.BackColor = SystemColors.ControlDark
        Me.RCPB_Preview.BorderStyle = BorderStyle.FixedSingle
        Me.RCPB_Preview.Location = New Point(344, 12)
        Me.RCPB_Preview.Size = New Size(244, 260)
        Me.RCST_Size.Location = New Point(344, 278)
        Me.RCST_Size.Size = New Size(244, 30)
        Me.RCBTN_BINDING.Appearance = Appearance.Button
        Me.RCBTN_BINDING.Location = New Point(344, 310)
        Me.RCBTN_BINDING.TextAlign = ContentAlignment.MiddleCenter
        '印刷範囲
        Me.RCGB_Range.Controls.AddRange(New Control() {Me.RCRB_All, Me.RCRB_Current, Me.RCRB_FromTo, Me.RCUD_From, Me.RCUD_To})
        Me.RCGB_Range.Location = New Point(12, 340)
        Me.RCGB_Range.Size = New Size(320, 88)
        Me.RCRB_All.Location = New Point(12, 20)
        Me.RCRB_Current.Location = New Point(124, 20)
        Me.RCRB_FromTo.Location = New Point(12, 52)
        Me.RCUD_From.Enabled = False
        Me.RCUD_From.Location = New Point(124, 54)
        Me.RCUD_From.Maximum = 9999
        Me.RCUD_From.Minimum = 1
        Me.RCUD_From.Size = New Size(70, 20)
        Me.RCUD_To.Enabled = False
        Me.RCUD_To.Location = New Point(206, 54)
        Me.RCUD_To.Maximum = 9999
        Me.RCUD_To.Minimum = 1
        Me.RCUD_To.Size = New Size(70, 20)
        Me.RCCB_Preview.Location = New Point(344, 356)
        Me.RCBTN_PRINT.DialogResult = DialogResult.OK
        Me.RCBTN_PRINT.Location = New Point(432, 402)
        Me.RCBTN_CANCEL.DialogResult = DialogResult.Cancel
        Me.RCBTN_CANCEL.Location = New Point(513, 402)
        'RCD_PrintingWizard
        Me.AcceptButton = Me.RCBTN_PRINT
        Me.CancelButton = Me.RCBTN_CANCEL
        Me.AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.ClientSize = New Size(600, 440)
        Me.Controls.AddRange(New Control() {Me.RCBTN_IMAGESIZE, Me.RCBTN_LAYOUT, Me.RCBTN_FULLBLEED, Me.RCST_Printer, Me.RCCMB_Printer, Me.RCP_Page, Me.RCGB_Range, Me.RCPB_Preview, Me.RCST_Size, Me.RCBTN_BINDING, Me.RCCB_Preview, Me.RCBTN_PRINT, Me.RCBTN_CANCEL})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RCD_PrintingWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.RCGB_Range.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents RCBTN_IMAGESIZE As RadioButton
    Friend WithEvents RCBTN_LAYOUT As RadioButton
    Friend WithEvents RCBTN_FULLBLEED As RadioButton
    Friend WithEvents RCST_Printer As Label
    Friend WithEvents RCCMB_Printer As ComboBox
    Friend WithEvents RCP_Page As Panel
    Friend WithEvents RCPB_Preview As PictureBox
    Friend WithEvents RCST_Size As Label
    Friend WithEvents RCBTN_BINDING As CheckBox
    Friend WithEvents RCGB_Range As GroupBox
    Friend WithEvents RCRB_All As RadioButton
    Friend WithEvents RCRB_Current As RadioButton
    Friend WithEvents RCRB_FromTo As RadioButton
    Friend WithEvents RCUD_From As NumericUpDown
    Friend WithEvents RCUD_To As NumericUpDown
    Friend WithEvents RCCB_Preview As CheckBox
    Friend WithEvents RCBTN_PRINT As Button
    Friend WithEvents RCBTN_CANCEL As Button

End Class
