' Stand-in for the game's .NET script host API: the Script base class and its INI settings,
' with only the members the script calls.

''' <summary>
''' A script the host creates: Tick is raised every frame and KeyDown on each key press.
''' </summary>
Public MustInherit Class Script
    Public Event Tick As EventHandler
    Public Event KeyDown As KeyEventHandler

    Private _settings As ScriptSettings

    ''' <summary>
    ''' The INI file beside the script's assembly, with the assembly's name, read on first use.
    ''' </summary>
    Public Property Settings As ScriptSettings
        Get
            If _settings Is Nothing Then _settings = ScriptSettings.Load(Path.ChangeExtension(Me.GetType().Assembly.Location, ".ini"))
            Return _settings
        End Get
        Set(value As ScriptSettings)
            _settings = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the calling script for the given time; the host's frame waits with it.
    ''' </summary>
    Public Shared Sub Wait(ms As Integer)
        Threading.Thread.Sleep(ms)
    End Sub

    Friend Sub RaiseTick()
        RaiseEvent Tick(Me, EventArgs.Empty)
    End Sub

    Friend Sub RaiseKeyDown(e As KeyEventArgs)
        RaiseEvent KeyDown(Me, e)
    End Sub
End Class

''' <summary>
''' The values of an INI file, by section and name.
''' </summary>
Public Class ScriptSettings
    Private ReadOnly values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Reads name=value lines under [SECTION] headers; a missing file gives no values.
    ''' </summary>
    Public Shared Function Load(filename As String) As ScriptSettings
        Dim settings As New ScriptSettings()
        If Not File.Exists(filename) Then Return settings
        Dim section As String = ""
        For Each raw In File.ReadAllLines(filename)
            Dim line = raw.Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                section = line.Substring(1, line.Length - 2).Trim()
            ElseIf line.Contains("=") AndAlso Not line.StartsWith(";") Then
                Dim at = line.IndexOf("="c)
                settings.values(section & "]" & line.Substring(0, at).Trim()) = line.Substring(at + 1).Trim()
            End If
        Next
        Return settings
    End Function

    ''' <summary>
    ''' The value's text, or Nothing where the file has no such entry.
    ''' </summary>
    Public Function GetValue(section As String, name As String) As String
        Dim value As String = Nothing
        values.TryGetValue(section & "]" & name, value)
        Return value
    End Function
End Class
