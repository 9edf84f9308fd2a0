' Drives the printing wizard through its image size, layout and borderless pages and checks the
' values it writes into the shared UI settings, the SDK settings and the wizard's own setting.
' Modal dialogs are answered by callbacks queued with OnNextDialog before the click that opens
' them. Each callback may queue the next one, so the lambdas nest in the order the dialogs appear.
Imports LPSDKControllerLib

Public Class WizardTests
    Inherits AddInTest

    <Fact>
    Public Sub ImageSizePageScalesFromTheSmallestScaleAndOnlyFullSizeAllowsBinding()
        Dim wiz As RCD_PrintingWizard = Me.OpenWizard()
        Dim page As UC_LayoutSettings = CurrentPage(wiz)
        ' Binding is checked first so that the next step can show that leaving the full size both
        ' disables the button and clears the binding setting.
        wiz.RCBTN_BINDING.Checked = True
        Assert.Equal(80D, page.RCUD_ImageSize.Minimum)
        Assert.True(wiz.RCBTN_BINDING.Enabled)

        ' One minus click gives 95. The five further clicks stop at the 80 minimum, where the
        ' minus button is disabled, and one plus click then gives 85, so each step is 5.
        Click(page.RCPL_MinusSize)
        Assert.Equal(95D, page.RCUD_ImageSize.Value)
        Assert.False(wiz.RCBTN_BINDING.Enabled)
        Assert.False(Me.Common.UISettings.IsBinding)
        For ix As Integer = 1 To 5
            Click(page.RCPL_MinusSize)
        Next
        Assert.Equal(80, page.RCTB_ImageSize.Value)
        Assert.False(page.RCPL_MinusSize.Enabled)
        Click(page.RCPL_PlusSize)
        Assert.Equal(85D, page.RCUD_ImageSize.Value)

        ' Setting the up-down directly must update the track bar, the SDK output paper size and
        ' the wizard's stored rate together.
        page.RCUD_ImageSize.Value = 90
        Assert.Equal(90, page.RCTB_ImageSize.Value)
        Assert.Equal(60 + 2232, Me.Common.SDKSetting.PS_OutPaperWidth)
        Assert.Equal(100 + 3156, Me.Common.SDKSetting.PS_OutPaperHeight)
        Assert.Equal(90D, wiz.PrtWizSetting.ImageSizeRate)

        ' The wider roll lowers the smallest scale to 33, and the value is then expected at 100
        ' rather than the 90 set above.
        page.RCCMB_RollWidth.SelectedItem = "609.6 mm"
        Assert.Equal(33D, page.RCUD_ImageSize.Minimum)
        Assert.Equal(100D, page.RCUD_ImageSize.Value)
        wiz.Close()
    End Sub

    <Fact>
    Public Sub LayoutPageWritesTheChosenNupAndItsPaper()
        Dim wiz As RCD_PrintingWizard = Me.OpenWizard()
        wiz.RCBTN_LAYOUT.PerformClick()
        ' Selecting the second layout item must write four-up with NUPORDER_TB_LR to both the UI
        ' settings and the SDK settings, together with a new output paper size.
        CurrentPage(wiz).RCLV_Layout.Items(1).Selected = True

        Assert.Equal(4, Me.Common.UISettings.NUP)
        Assert.Equal(NUPORDER.NUPORDER_TB_LR, Me.Common.UISettings.NupOrder)
        Assert.Equal(4, Me.Common.SDKSetting.PS_Nup)
        Assert.Equal(NUPORDER.NUPORDER_TB_LR, Me.Common.SDKSetting.PS_NupOrder)
        Assert.Equal(2540, Me.Common.SDKSetting.PS_OutPaperWidth)
        Assert.Equal(3607, Me.Common.SDKSetting.PS_OutPaperHeight)
        wiz.Close()
    End Sub

    <Fact>
    Public Sub FullBleedPageOffersOnlyBorderlessRolls()
        ' The info dialog is turned off so that the borderless click reaches its page without a
        ' modal form appearing.
        Options.ShowNMInfo = False
        Dim wiz As RCD_PrintingWizard = Me.OpenWizard()
        wiz.RCBTN_FULLBLEED.PerformClick()

        Assert.Equal({"254.0 mm", "609.6 mm"}, CurrentPage(wiz).RCCMB_RollWidth.Items.Cast(Of String)())
        Assert.Equal(PW_STATE.PW_STATE_FULLBLEED, wiz.PrtWizSetting.State)
        Assert.Equal(3592, Me.Common.SDKSetting.PS_OutPaperHeight)
        wiz.Close()
    End Sub

    <Fact>
    Public Sub NoMarginInfoContinuesStaysOrGoesBackToTheApplication()
        Dim wiz As RCD_PrintingWizard = Me.OpenWizard()
        ' Cancelling the info dialog leaves the wizard on the image size page. OK with the default
        ' choices moves it to the borderless page and keeps the option on.
        OnNextDialog(Sub(f) f.CancelButton.PerformClick())
        wiz.RCBTN_FULLBLEED.PerformClick()
        Assert.Equal(PW_STATE.PW_STATE_IMAGESIZE, wiz.PrtWizSetting.State)

        OnNextDialog(Sub(f) DirectCast(f, NoMarginInfo).Btn_OK.PerformClick())
        wiz.RCBTN_FULLBLEED.PerformClick()
        Assert.Equal(PW_STATE.PW_STATE_FULLBLEED, wiz.PrtWizSetting.State)
        wiz.Close()
        Assert.True(Options.ShowNMInfo)

        ' With Back to application and Never show chosen, the dialog returns Abort and clears the
        ' option. A new dialog then returns Ignore with no callback queued, so it does not wait
        ' for input once the option is off.
        Dim info As New NoMarginInfo(Me.Common)
        OnNextDialog(Sub(f)
                         info.RB_BackToApp.Checked = True
                         info.CB_NeverShow.Checked = True
                         info.Btn_OK.PerformClick()
                     End Sub)
        Assert.Equal(DialogResult.Abort, info.ShowDialog())
        Assert.False(Options.ShowNMInfo)
        Assert.Equal(DialogResult.Ignore, New NoMarginInfo(Me.Common).ShowDialog())
    End Sub

    <Fact>
    Public Sub BackToTheApplicationReopensTheWizardInRecoverMode()
        ' The first pass sets the 431.8 mm roll and a scale of 70, then answers the info dialog
        ' with Back to application, which lets this ShowPrintWizard call return.
        OnNextDialog(Sub(f)
                         Dim wiz As RCD_PrintingWizard = DirectCast(f, RCD_PrintingWizard)
                         CurrentPage(wiz).RCCMB_RollWidth.SelectedItem = "431.8 mm"
                         CurrentPage(wiz).RCUD_ImageSize.Value = 70
                         OnNextDialog(Sub(g)
                                          DirectCast(g, NoMarginInfo).RB_BackToApp.Checked = True
                                          DirectCast(g, NoMarginInfo).Btn_OK.PerformClick()
                                      End Sub)
                         wiz.RCBTN_FULLBLEED.PerformClick()
                     End Sub)
        Me.Common.ShowPrintWizard()

        ' The reopened wizard restores only its first page: the borderless page then starts afresh,
        ' on a roll whose smallest scale is above 70 %.
        Dim recovered As RCD_PrintingWizard = Nothing
        Dim rate As Decimal
        Dim errorShown As Boolean = False
        Dim errorCloser As Timer = Nothing
        Dim resultAfterFullBleed As DialogResult
        ' On the reopened wizard the callback records the scale and tries the borderless page
        ' again. After OK, a further queued callback watches for any other dialog, such as an
        ' error, and the timer it returns is disposed once the click has returned.
        OnNextDialog(Sub(f)
                         recovered = DirectCast(f, RCD_PrintingWizard)
                         rate = CurrentPage(recovered).RCUD_ImageSize.Value
                         OnNextDialog(Sub(g)
                                          errorCloser = OnNextDialog(Sub(h)
                                                                         errorShown = True
                                                                         h.Close()
                                                                     End Sub)
                                          DirectCast(g, NoMarginInfo).Btn_OK.PerformClick()
                                      End Sub)
                         recovered.RCBTN_FULLBLEED.PerformClick()
                         errorCloser.Dispose()
                         ' The result is read before Cancel, to show that the borderless switch by
                         ' itself did not close the dialog.
                         resultAfterFullBleed = recovered.DialogResult
                         recovered.RCBTN_CANCEL.PerformClick()
                     End Sub)
        Me.Common.ShowPrintWizard()

        ' 70 shows that the first page came back with its scale, and None shows that the switch
        ' kept the wizard open.
        Assert.Equal(70D, rate)
        Assert.Equal(PW_STATE.PW_STATE_FULLBLEED, recovered.PrtWizSetting.State)
        Assert.False(errorShown)
        Assert.Equal(DialogResult.None, resultAfterFullBleed)
    End Sub
End Class
