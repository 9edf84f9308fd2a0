''' <summary>
''' イメージサイズ変更率のトラックバー
''' </summary>
Friend Class RevTrackBar
    Inherits TrackBar
End Class
