''' <summary>
''' Drives the script the way its host does: a ScriptDomain over the script's assembly, frames
''' through Tick and keys through KeyDown and KeyUp, the shipped INI beside the assembly.
''' </summary>
Public Class HostTests
    Protected ReadOnly Domain As ScriptDomain
    Protected ReadOnly Script As Global.PaintJobs.PaintJobs

    Public Sub New()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Domain = New ScriptDomain(GetType(Global.PaintJobs.PaintJobs).Assembly)
        Script = DirectCast(Domain.Scripts.Single(), Global.PaintJobs.PaintJobs)
    End Sub

    Protected ReadOnly Property Vehicle As Vehicle
        Get
            Return Game.Player.LastVehicle
        End Get
    End Property

    ''' <summary>
    ''' Runs the given number of frames.
    ''' </summary>
    Protected Sub Frames(count As Integer)
        For i = 1 To count
            Domain.Tick()
        Next
    End Sub

    ''' <summary>
    ''' One press: the key goes down for a frame and comes up for a frame.
    ''' </summary>
    Protected Sub Press(ParamArray keys As Keys())
        For Each key In keys
            Domain.KeyDown(key)
            Frames(1)
            Domain.KeyUp(key)
            Frames(1)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the shipped INI's entries with the given NAME=value lines.
    ''' </summary>
    Protected Sub Ini(ParamArray entries As String())
        Dim lines = File.ReadAllLines("PaintJobs.ini").ToList()
        For Each entry In entries
            Dim name = entry.Split("="c)(0)
            lines.RemoveAll(Function(l) l.StartsWith(name & "="))
            lines.Add(entry)
        Next
        Dim path = IO.Path.GetTempFileName()
        File.WriteAllLines(path, lines)
        Script.Settings = ScriptSettings.Load(path)
    End Sub

    ''' <summary>
    ''' The captions the last frame drew.
    ''' </summary>
    Protected Function Captions() As List(Of String)
        Return UI.Frame.OfType(Of UIText)().Select(Function(t) t.Caption).ToList()
    End Function

    <Fact>
    Public Sub HotkeyOpensThePartMenu()
        Frames(1)
        Press(Keys.E)
        Assert.Contains("Choose what to paint:", Captions())
        Assert.Null(Domain.LastError)
    End Sub
End Class
