<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BannerCreationInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BannerCreationInfo))
        Me.Label_InfoIcon = New System.Windows.Forms.Label
        Me.Label_Description = New System.Windows.Forms.Label
        Me.CB_NeverShow = New System.Windows.Forms.CheckBox
        Me.Btn_OK = New System.Windows.Forms.Button
        Me.BlinkTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_ToolbarImg = New System.Windows.Forms.Panel
        Me.Panel_AppealPrintWiz = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel_ToolbarImg2007 = New System.Windows.Forms.Panel
        Me.Panel_AppealPrintWiz2007 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel_ToolbarImg.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel_ToolbarImg2007.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_InfoIcon
        '
        Me.Label_InfoIcon.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label_InfoIcon, "Label_InfoIcon")
        Me.Label_InfoIcon.Name = "Label_InfoIcon"
        '
        'Label_Description
        '
        resources.ApplyResources(Me.Label_Description, "Label_Description")
        Me.Label_Description.Name = "Label_Description"
        '
        'CB_NeverShow
        '
        resources.ApplyResources(Me.CB_NeverShow, "CB_NeverShow")
        Me.CB_NeverShow.Name = "CB_NeverShow"
        Me.CB_NeverShow.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        resources.ApplyResources(Me.Btn_OK, "Btn_OK")
        Me.Btn_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'BlinkTimer
        '
        '
        'Panel_ToolbarImg
        '
        Me.Panel_ToolbarImg.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Panel_ToolbarImg, "Panel_ToolbarImg")
        Me.Panel_ToolbarImg.Controls.Add(Me.Panel_AppealPrintWiz)
        Me.Panel_ToolbarImg.Name = "Panel_ToolbarImg"
        '
        'Panel_AppealPrintWiz
        '
        resources.ApplyResources(Me.Panel_AppealPrintWiz, "Panel_AppealPrintWiz")
        Me.Panel_AppealPrintWiz.Name = "Panel_AppealPrintWiz"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label_Description)
        Me.Panel2.Controls.Add(Me.Label_InfoIcon)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Panel_ToolbarImg2007
        '
        Me.Panel_ToolbarImg2007.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Panel_ToolbarImg2007, "Panel_ToolbarImg2007")
        Me.Panel_ToolbarImg2007.Controls.Add(Me.Panel_AppealPrintWiz2007)
        Me.Panel_ToolbarImg2007.Name = "Panel_ToolbarImg2007"
        '
        'Panel_AppealPrintWiz2007
        '
        Me.Panel_AppealPrintWiz2007.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Panel_AppealPrintWiz2007, "Panel_AppealPrintWiz2007")
        Me.Panel_AppealPrintWiz2007.Name = "Panel_AppealPrintWiz2007"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CB_NeverShow)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Btn_OK)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'BannerCreationInfo
        '
        Me.AcceptButton = Me.Btn_OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel_ToolbarImg2007)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel_ToolbarImg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BannerCreationInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Panel_ToolbarImg.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel_ToolbarImg2007.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_InfoIcon As System.Windows.Forms.Label
    Friend WithEvents Label_Description As System.Windows.Forms.Label
    Friend WithEvents CB_NeverShow As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents BlinkTimer As System.Windows.Forms.Timer
    Friend WithEvents Panel_ToolbarImg As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel_ToolbarImg2007 As System.Windows.Forms.Panel
    Friend WithEvents Panel_AppealPrintWiz As System.Windows.Forms.Panel
    Friend WithEvents Panel_AppealPrintWiz2007 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
