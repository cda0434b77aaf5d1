''' <summary>
''' Drives the script the way its host does: a ScriptDomain over the script's assembly, frames
''' through Tick and keys through KeyDown and KeyUp, the shipped INI beside the assembly, and the
''' results read off the stand-in world and what the last frame drew.
''' </summary>
Public MustInherit Class ScriptHost
    Protected ReadOnly Domain As ScriptDomain
    Protected ReadOnly Script As Global.PaintJobs.PaintJobs

    Protected Sub New()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Domain = New ScriptDomain(GetType(Global.PaintJobs.PaintJobs).Assembly)
        Script = DirectCast(Domain.Scripts.Single(), Global.PaintJobs.PaintJobs)
    End Sub

    Protected ReadOnly Property Vehicle As Vehicle
        Get
            Return Game.Player.LastVehicle
        End Get
    End Property

    Protected Sub Frames(count As Integer)
        For i = 1 To count
            Domain.Tick()
        Next
    End Sub

    ''' <summary>
    ''' Each key goes down for a frame and comes up for a frame.
    ''' </summary>
    Protected Sub Press(ParamArray keys As Keys())
        For Each key In keys
            Domain.KeyDown(key)
            Frames(1)
            Domain.KeyUp(key)
            Frames(1)
        Next
    End Sub

    Protected Sub Press(key As Keys, times As Integer)
        For i = 1 To times
            Press(key)
        Next
    End Sub

    ''' <summary>
    ''' A key held down for the given number of frames.
    ''' </summary>
    Protected Sub Hold(key As Keys, frameCount As Integer)
        Domain.KeyDown(key)
        Frames(frameCount)
        Domain.KeyUp(key)
    End Sub

    ''' <summary>
    ''' The first frame loads the settings; then the hotkey opens the menu.
    ''' </summary>
    Protected Sub Open()
        Frames(1)
        Press(Keys.E)
    End Sub

    ''' <summary>
    ''' The shipped INI with the given NAME=value entries in place of its own.
    ''' </summary>
    Protected Sub Ini(ParamArray entries As String())
        Dim lines = File.ReadAllLines("PaintJobs.ini").ToList()
        For Each entry In entries
            lines.RemoveAll(Function(l) l.StartsWith(entry.Split("="c)(0) & "="))
            lines.Add(entry)
        Next
        Dim filename = Path.GetTempFileName()
        File.WriteAllLines(filename, lines)
        Script.Settings = ScriptSettings.Load(filename)
    End Sub

    Protected Function Captions() As List(Of String)
        Return UI.Frame.OfType(Of UIText)().Select(Function(t) t.Caption).ToList()
    End Function

    ''' <summary>
    ''' The colour of the last rectangle the frame drew at the given place.
    ''' </summary>
    Protected Function ColourAt(x As Integer, y As Integer) As Color
        Return UI.Frame.OfType(Of UIRectangle)().Last(Function(r) r.Position = New Point(x, y)).Color
    End Function
End Class
