' Puts the print wizard and banner buttons on the host's menu bar and routes their Click events to
' CommonBase.ShowPrintWizard and CreateBanner. Buttons are found by Tag, so an existing button is
' reused rather than duplicated, and new ones are added as temporary controls. UpdateInstance can
' be called again to rebind; assigning a WithEvents field moves the Click handler to the new
' button.
Imports Office = Microsoft.Office.Core

''' <summary>
''' メニューバーのPrint WizardボタンとBannerボタン
''' </summary>
Friend Class ToolBarController
    Private Const TAG_PRINTWIZARD As String = "OfficeToolbar.PrintWizard"
    Private Const TAG_BANNER As String = "OfficeToolbar.Banner"

    Private m_commonObj As CommonBase
    Private WithEvents m_printWizardBtn As Office.CommandBarButton
    Private WithEvents m_bannerBtn As Office.CommandBarButton

    Public Sub New(ByVal commonObj As CommonBase)
        Me.m_commonObj = commonObj
        Me.UpdateInstance()
    End Sub

    ''' <summary>
    ''' 現在のコマンドバーでボタンを探し（なければ一時ボタンとして追加し）、Clickを結び直す
    ''' </summary>
    Public Sub UpdateInstance()
        Dim menuBar As Office.CommandBar = Me.m_commonObj.CommandBars(Me.m_commonObj.MenuBarName)
        Me.m_printWizardBtn = FindOrAddButton(menuBar, TAG_PRINTWIZARD, My.Resources.Resource.RCSTR_TB_BtnName_PrintWizard)
        Me.m_bannerBtn = FindOrAddButton(menuBar, TAG_BANNER, My.Resources.Resource.RCSTR_TB_BtnName_Banner)
    End Sub

    Private Shared Function FindOrAddButton(ByVal menuBar As Office.CommandBar, ByVal tag As String, ByVal caption As String) As Office.CommandBarButton
        For Each ctrl As Office.CommandBarControl In menuBar.Controls
            ' The first control with the tag is returned through an implicit conversion, so a
            ' non-button carrying the same tag would throw InvalidCastException.
            If ctrl.Tag = tag Then
                Return ctrl
            End If
        Next
        ' Temporary controls are not saved with the host's command bar settings, so the Tag search
        ' runs again on each load.
        Dim btn As Office.CommandBarButton = menuBar.Controls.Add(Office.MsoControlType.msoControlButton, Temporary:=True)
        btn.Caption = caption
        btn.Tag = tag
        Return btn
    End Function

    Private Sub m_printWizardBtn_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles m_printWizardBtn.Click
        Me.m_commonObj.ShowPrintWizard()
    End Sub

    Private Sub m_bannerBtn_Click(ByVal Ctrl As Office.CommandBarButton, ByRef CancelDefault As Boolean) Handles m_bannerBtn.Click
        Me.m_commonObj.CreateBanner()
    End Sub
End Class
