''' <summary>
''' ボタンのように押せるラベル。状態で背景色と ImageList の画像を切り替える
''' (画像: 0 通常, 1 マウスオーバー, 2 押下, 3 無効)。
''' </summary>
Friend Class PushableLabel
    Inherits Label

    Public Property NormalColor As Color = SystemColors.Control
    Public Property MouseOverColor As Color = SystemColors.Control
    Public Property MouseDownColor As Color = SystemColors.Control

    ''' <summary>
    ''' Reads the live mouse position and buttons instead of event arguments, so one handler serves
    ''' all six events; before the handle exists, bOver is False.
    ''' </summary>
    Private Sub UpdateState() Handles Me.HandleCreated, Me.EnabledChanged, Me.MouseEnter, Me.MouseLeave, Me.MouseDown, Me.MouseUp
        Dim bOver As Boolean = Me.Enabled AndAlso Me.IsHandleCreated AndAlso Me.ClientRectangle.Contains(Me.PointToClient(MousePosition))
        Dim bDown As Boolean = bOver AndAlso MouseButtons = MouseButtons.Left

        Me.BackColor = If(bDown, Me.MouseDownColor, If(bOver, Me.MouseOverColor, Me.NormalColor))
        ' Images change only when the list holds at least four, since index 3 is used for the
        ' disabled look.
        If Me.ImageList IsNot Nothing AndAlso Me.ImageList.Images.Count > 3 Then
            Me.ImageIndex = If(Not Me.Enabled, 3, If(bDown, 2, If(bOver, 1, 0)))
        End If
    End Sub
End Class
