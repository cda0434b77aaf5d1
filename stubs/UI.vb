' Stand-in for the game's .NET script host API: the screen drawing calls, with only the members
' the script calls. Each draw adds to the current frame, which the host window paints.

Public Enum Font
    HouseScript = 1
    ChaletComprimeCologne = 4
End Enum

Public NotInheritable Class UI
    ''' <summary>
    ''' What the scripts drew in this frame, in order: UIRectangle, UIText and UITexture items.
    ''' </summary>
    Friend Shared ReadOnly Frame As New List(Of Object)
    Friend Shared Subtitle As String
    Friend Shared SubtitleUntil As Date

    Public Shared Sub DrawTexture(filename As String, index As Integer, level As Integer, time As Integer, pos As Point, size As Size)
        Frame.Add(New UITexture With {.Filename = filename, .Position = pos, .Size = size})
    End Sub

    Public Shared Sub ShowSubtitle(message As String, duration As Integer)
        Subtitle = message
        SubtitleUntil = Date.Now.AddMilliseconds(duration)
    End Sub
End Class

Friend Class UITexture
    Public Filename As String
    Public Position As Point
    Public Size As Size
End Class

Public Class UIRectangle
    Public ReadOnly Property Position As Point
    Public ReadOnly Property Size As Size
    Public ReadOnly Property Color As Color

    Public Sub New(position As Point, size As Size, color As Color)
        Me.Position = position
        Me.Size = size
        Me.Color = color
    End Sub

    Public Sub Draw()
        UI.Frame.Add(Me)
    End Sub
End Class

Public Class UIText
    Public ReadOnly Property Caption As String
    Public ReadOnly Property Position As Point
    Public ReadOnly Property Scale As Single
    Public ReadOnly Property Color As Color
    Public ReadOnly Property Font As Font
    Public ReadOnly Property Centered As Boolean

    Public Sub New(caption As String, position As Point, scale As Single, color As Color, font As Font, centered As Boolean)
        Me.Caption = caption
        Me.Position = position
        Me.Scale = scale
        Me.Color = color
        Me.Font = font
        Me.Centered = centered
    End Sub

    Public Sub Draw()
        UI.Frame.Add(Me)
    End Sub
End Class
