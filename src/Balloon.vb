''' <summary>
''' A balloon tooltip on the control whose window handle it is given, shown at a point and taken
''' away by Destroy.
''' </summary>
Public Class Balloon
    Public Enum ttStyleEnum
        TTBalloon = 1
    End Enum

    ' The values are those of ToolTipIcon.
    Public Enum ttIconType
        TTIconError = 3
    End Enum

    Public Style As ttStyleEnum
    Public Icon As ttIconType
    Public Title As String
    Public TipText As String
    Public PopupOnDemand As Boolean

    Private tip As ToolTip
    Private target As Control

    Public Sub CreateToolTip(ByVal hwnd As Integer)
        Destroy()
        target = Control.FromHandle(New IntPtr(hwnd))
        tip = New ToolTip
        tip.IsBalloon = (Style = ttStyleEnum.TTBalloon)
        tip.ToolTipIcon = CType(Icon, ToolTipIcon)
        tip.ToolTipTitle = Title
    End Sub

    ''' <summary>
    ''' x and y are in the coordinates of the control's parent, as its Left and Top are.
    ''' </summary>
    Public Sub Show(ByVal x As Integer, ByVal y As Integer, ByVal hwnd As Integer)
        tip.Show(TipText, target, x - target.Left, y - target.Top)
    End Sub

    Public Sub Destroy()
        If tip Is Nothing Then Exit Sub
        tip.Hide(target)
        tip.Dispose()
        tip = Nothing
    End Sub
End Class
