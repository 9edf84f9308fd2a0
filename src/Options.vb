' Reads and writes per-user on/off flags as 1/0 values under one current-user registry key, each
' property using a value of its own name. A missing key or a missing value reads as True, so every
' option starts switched on.
Imports Microsoft.Win32

''' <summary>
''' ユーザーオプション（HKCU\Software\OfficeToolbar\Options）。未設定ならTrue。
''' </summary>
Friend NotInheritable Class Options
    Private Const OPTIONS_KEY As String = "Software\OfficeToolbar\Options"

    Public Shared Property ShowBannerInfo() As Boolean
        Get
            Return GetFlag("ShowBannerInfo")
        End Get
        Set(ByVal value As Boolean)
            SetFlag("ShowBannerInfo", value)
        End Set
    End Property

    Public Shared Property ShowNMInfo() As Boolean
        Get
            Return GetFlag("ShowNMInfo")
        End Get
        Set(ByVal value As Boolean)
            SetFlag("ShowNMInfo", value)
        End Set
    End Property

    Public Shared Property ShowPaperCalcTimeOver() As Boolean
        Get
            Return GetFlag("ShowPaperCalcTimeOver")
        End Get
        Set(ByVal value As Boolean)
            SetFlag("ShowPaperCalcTimeOver", value)
        End Set
    End Property

    Private Shared Function GetFlag(ByVal name As String) As Boolean
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(OPTIONS_KEY)
            ' CInt converts whatever is stored, so a string "0" also reads as False, while a
            ' non-numeric value makes CInt throw.
            Return key Is Nothing OrElse CInt(key.GetValue(name, 1)) <> 0
        End Using
    End Function

    Private Shared Sub SetFlag(ByVal name As String, ByVal value As Boolean)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(OPTIONS_KEY)
            ' Writing an Integer stores a DWORD, and CreateSubKey creates the key on first write.
            key.SetValue(name, If(value, 1, 0))
        End Using
    End Sub
End Class
