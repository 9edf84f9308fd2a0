''' <summary>
''' 共通の列挙型
''' </summary>
Friend Enum APPLI_TYPE
    APPLI_WORD
End Enum

Friend Enum ORIENTATION
    PORTRAIT
    LANDSCAPE
End Enum

''' <summary>
''' 印刷範囲
''' </summary>
Friend Enum RANGE
    ALL
    CURRENT
    FROMTO
End Enum

''' <summary>
''' 印刷方法（ウィザードの状態ごとに一つ、PW_STATEと同じ並び）
''' </summary>
Friend Enum PRINTMETHOD
    PRINTMETHOD_IMAGESIZE
    PRINTMETHOD_LAYOUT
    PRINTMETHOD_FULLBLEED
End Enum

''' <summary>
''' ウィザードの設定対象
''' </summary>
Friend Enum PW_STATE
    PW_STATE_IMAGESIZE
    PW_STATE_LAYOUT
    PW_STATE_FULLBLEED
End Enum
