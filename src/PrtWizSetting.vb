''' <summary>
''' 印刷ウィザードの状態。アプリに戻った後の再表示 (復元モード) で引き継ぐ。
''' </summary>
Friend Class PrtWizSetting
    ''' <summary>表示中のページ</summary>
    Public Property State As PW_STATE = PW_STATE.PW_STATE_IMAGESIZE
    ''' <summary>イメージサイズ変更率 (%)</summary>
    Public Property ImageSizeRate As Decimal = 100
End Class
