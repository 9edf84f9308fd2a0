' Keeps the wizard's layout choices: pages per sheet (two by default), their order, and two
' binding flags.
Imports LPSDKControllerLib

''' <summary>
''' ウィザードでの選択。CommonBaseが保持するので、次のウィザードも前回の選択を引き継ぐ。
''' </summary>
Friend Class UISettings
    Public Property NUP As Integer = 2
    Public Property NupOrder As NUPORDER = NUPORDER.NUPORDER_LR_TB
    Public Property IsBinding As Boolean
    Public Property BindingIsForceDisabled As Boolean
End Class
