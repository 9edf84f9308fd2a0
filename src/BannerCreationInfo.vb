Imports Microsoft.Office.Interop
''' <summary>
''' Shows a banner-creation tip and draws attention to the print wizard button on a toolbar picture
''' by pulsing a red border around it. Load picks the picture for the running version and stores the
''' border colour and width in the chosen panel's Tag. The timer fades that colour's alpha and
''' invalidates the panel, whose Paint handler draws the border from the Tag.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Friend Class BannerCreationInfo

    Public Class BorderLabelParam
        Public BorderColor As Color
        Public BorderThickness As Single
        Public Sub New(ByVal color As Color, ByVal thickness As Single)
            Me.BorderColor = color
            Me.BorderThickness = thickness
        End Sub
    End Class

    Private m_commonObj As CommonBase
    ''' <summary>
    ''' Whichever highlight panel Load selects; Tick and Paint work only on this one.
    ''' </summary>
    Private WithEvents m_appealPrintWizLabel As Panel
    Private m_step As Integer
    Private WithEvents m_cancelBtn As Button

    Public Sub New(ByVal commonObj As CommonBase)

        InitializeComponent()

        m_commonObj = commonObj
    End Sub

    ''' <summary>
    ''' Shadows, not Overrides, so the check runs only through a BannerCreationInfo reference; with
    ''' the option off no window appears and OK is returned.
    ''' </summary>
    Shadows Function ShowDialog() As System.Windows.Forms.DialogResult
        If Options.ShowBannerInfo = True Then
            Return MyBase.ShowDialog()
        Else
            Return Windows.Forms.DialogResult.OK
        End If
    End Function
    Private Sub BannerCreationInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.Resource.RCSTR_Information
        Label_InfoIcon.Image = SystemIcons.Information.ToBitmap
        Label_Description.Text = My.Resources.Resource.RCSTR_BW_InfoMsg
        CB_NeverShow.Text = My.Resources.Resource.RCSTR_MsgDlgNeverShow

        m_step = 25

        ' Below 12 the older toolbar picture is used, otherwise the other one; only the chosen
        ' panel stays visible.
        If m_commonObj.AppVersion < 12 Then

            Me.m_appealPrintWizLabel = Me.Panel_AppealPrintWiz
            Me.Panel_ToolbarImg2007.Visible = False
            Me.Panel_ToolbarImg.Visible = True
        Else
            Me.m_appealPrintWizLabel = Me.Panel_AppealPrintWiz2007
            Me.Panel_ToolbarImg.Visible = False
            Me.Panel_ToolbarImg2007.Visible = True
        End If

        ' Tick and Paint cast this Tag back, so it must be set before the timer starts.
        Me.m_appealPrintWizLabel.Tag = New BannerCreationInfo.BorderLabelParam(Color.Red, 3)
        Me.BlinkTimer.Enabled = True

        ' An off-screen, non-tabbing button acts as CancelButton so Escape closes with Cancel.
        Me.m_cancelBtn = New Button
        Me.Controls.Add(Me.m_cancelBtn)
        Me.CancelButton = Me.m_cancelBtn
        Me.m_cancelBtn.Location = New Point(-m_cancelBtn.Width, -m_cancelBtn.Height)
        Me.m_cancelBtn.TabStop = False

    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Only OK stores the checkbox; Escape leaves the option unchanged.
        Options.ShowBannerInfo = Not CB_NeverShow.Checked
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_cancelBtn.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BlinkTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlinkTimer.Tick
        Dim borderLabelParam As BannerCreationInfo.BorderLabelParam = Me.m_appealPrintWizLabel.Tag
        Dim tmpAlpha As Integer

        ' Alpha starts at 255 from Color.Red: 280 clamps to 255 and the step becomes -25, falling
        ' 230 … 80; 55 is below 80, so it becomes 60 and the step +25, rising 85 … 235 until 260
        ' clamps again.
        tmpAlpha = borderLabelParam.BorderColor.A + Me.m_step
        If (0 > Me.m_step And tmpAlpha < 80) Then
            Me.m_step = Me.m_step * -1
            tmpAlpha = 60
        ElseIf (0 < Me.m_step And tmpAlpha >= 255) Then
            Me.m_step = Me.m_step * -1
            tmpAlpha = 255
        End If
        borderLabelParam.BorderColor = Color.FromArgb(tmpAlpha, borderLabelParam.BorderColor.R, _
                                                      borderLabelParam.BorderColor.G, borderLabelParam.BorderColor.B)

        Me.m_appealPrintWizLabel.Invalidate()
    End Sub

    Public Sub BorderLabels_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles m_appealPrintWizLabel.Paint
        Dim label As Control = sender
        Dim borderLabelParam As BannerCreationInfo.BorderLabelParam = label.Tag
        Dim borderColor As Color = borderLabelParam.BorderColor
        Dim borderThickness As Single = borderLabelParam.BorderThickness
        Dim area As Rectangle = label.ClientRectangle
        Dim pen As New Pen(borderColor, borderThickness)

        If 0.0 <> borderThickness Then
            ' Shrinking by half the pen width keeps the whole stroke inside the client area; width
            ' zero draws nothing.
            area.Inflate(-(borderThickness / 2), -(borderThickness / 2))
            e.Graphics.DrawRectangle(pen, area)
        End If
        pen.Dispose()
    End Sub
End Class
