<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaperCalcTimeOver
    Inherits System.Windows.Forms.Form

    'フォーム がコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PaperCalcTimeOver))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.No_Button = New System.Windows.Forms.Button
        Me.Yes_Button = New System.Windows.Forms.Button
        Me.CB_NeverShow = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label_InfoIcon = New System.Windows.Forms.Label
        Me.LBL_Message = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.No_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Yes_Button, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'No_Button
        '
        resources.ApplyResources(Me.No_Button, "No_Button")
        Me.No_Button.DialogResult = System.Windows.Forms.DialogResult.No
        Me.No_Button.Name = "No_Button"
        '
        'Yes_Button
        '
        resources.ApplyResources(Me.Yes_Button, "Yes_Button")
        Me.Yes_Button.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Yes_Button.Name = "Yes_Button"
        '
        'CB_NeverShow
        '
        resources.ApplyResources(Me.CB_NeverShow, "CB_NeverShow")
        Me.CB_NeverShow.Name = "CB_NeverShow"
        Me.CB_NeverShow.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label_InfoIcon)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label_InfoIcon
        '
        Me.Label_InfoIcon.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label_InfoIcon, "Label_InfoIcon")
        Me.Label_InfoIcon.Name = "Label_InfoIcon"
        '
        'LBL_Message
        '
        Me.LBL_Message.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LBL_Message, "LBL_Message")
        Me.LBL_Message.Name = "LBL_Message"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CB_NeverShow)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'PaperCalcTimeOver
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.LBL_Message)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PaperCalcTimeOver"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Yes_Button As System.Windows.Forms.Button
    Friend WithEvents CB_NeverShow As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LBL_Message As System.Windows.Forms.Label
    Friend WithEvents No_Button As System.Windows.Forms.Button
    Friend WithEvents Label_InfoIcon As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
