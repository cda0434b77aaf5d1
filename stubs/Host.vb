' Stand-in for the game and its script host: ScriptDomain creates the scripts of an assembly,
' raises their Tick and KeyDown events and moves the stand-in world; HostWindow runs it about 30
' times a second and paints each frame in a 1280x720 window.
Imports System.Reflection

Public Class ScriptDomain
    Public ReadOnly Property Scripts As New List(Of Script)
    ''' <summary>
    ''' The last exception a script threw; the host goes on with the next frame.
    ''' </summary>
    Public Property LastError As Exception

    ''' <summary>
    ''' Starts a new game, the player in one vehicle with $5000, and creates each Script class.
    ''' </summary>
    Public Sub New(scriptAssembly As Assembly)
        Game.PressedKeys.Clear()
        World.Blips.Clear()
        UI.Subtitle = Nothing
        Dim vehicle As New Vehicle() With {.EngineRunning = True}
        Game.Player = New Player() With {.Money = 5000, .LastVehicle = vehicle}
        Game.Player.Character.InVehicle = True
        For Each type In scriptAssembly.GetTypes()
            If type.IsSubclassOf(GetType(Script)) AndAlso Not type.IsAbstract Then Scripts.Add(CType(Activator.CreateInstance(type), Script))
        Next
    End Sub

    ''' <summary>
    ''' One frame: W/A/S/D drive the vehicle, then each script's Tick draws the new frame.
    ''' </summary>
    Public Sub Tick()
        UI.Frame.Clear()
        Game.DisabledControls.Clear()
        Dim vehicle = Game.Player.LastVehicle
        If Game.Player.Character.InVehicle Then
            If Game.IsKeyPressed(Keys.A) Then vehicle.Heading -= 0.08F
            If Game.IsKeyPressed(Keys.D) Then vehicle.Heading += 0.08F
            Dim speed = If(Game.IsKeyPressed(Keys.W), 0.5F, If(Game.IsKeyPressed(Keys.S), -0.3F, 0F))
            ' A stopped engine starts on the throttle and drives from the next frame on.
            If speed <> 0 AndAlso vehicle.EngineRunning Then
                vehicle.Position = New Math.Vector3(vehicle.Position.X + speed * CSng(System.Math.Sin(vehicle.Heading)), vehicle.Position.Y + speed * CSng(System.Math.Cos(vehicle.Heading)), vehicle.Position.Z)
                vehicle.DirtLevel = System.Math.Min(15.0F, vehicle.DirtLevel + 0.01F)
            End If
            If speed <> 0 Then vehicle.EngineRunning = True
        End If
        RaiseOnEach(Sub(script) script.RaiseTick())
    End Sub

    ''' <summary>
    ''' A key goes down: Game.IsKeyPressed sees it and each script's KeyDown is raised. F gets out
    ''' of the vehicle and back in.
    ''' </summary>
    Public Sub KeyDown(key As Keys)
        If key = Keys.F AndAlso Not Game.PressedKeys.Contains(key) Then Game.Player.Character.InVehicle = Not Game.Player.Character.InVehicle
        Game.PressedKeys.Add(key)
        RaiseOnEach(Sub(script) script.RaiseKeyDown(New KeyEventArgs(key)))
    End Sub

    Public Sub KeyUp(key As Keys)
        Game.PressedKeys.Remove(key)
    End Sub

    ''' <summary>
    ''' Raises an event on each script; an exception is kept and the next script goes on.
    ''' </summary>
    Private Sub RaiseOnEach(raise As Action(Of Script))
        For Each script In Scripts
            Try
                raise(script)
            Catch ex As Exception
                LastError = ex
            End Try
        Next
    End Sub
End Class

Public Class HostWindow
    Inherits Form

    Private ReadOnly domain As ScriptDomain
    Private ReadOnly textures As New Dictionary(Of String, Image)
    Private WithEvents timer As New Timer() With {.Interval = 33}

    Public Sub New(scriptPath As String)
        domain = New ScriptDomain(Assembly.LoadFrom(Path.GetFullPath(scriptPath)))
        Text = "Script host - " & Path.GetFileName(scriptPath)
        ClientSize = New Size(1280, 720)
        DoubleBuffered = True
        KeyPreview = True
        timer.Start()
    End Sub

    ''' <summary>
    ''' Starts the script assembly named on the command line.
    ''' </summary>
    Public Shared Sub Main(args As String())
        Application.Run(New HostWindow(args(0)))
    End Sub

    Private Sub OnTimer(sender As Object, e As EventArgs) Handles timer.Tick
        domain.Tick()
        Invalidate()
    End Sub

    Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
        Return True
    End Function

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        domain.KeyDown(e.KeyCode)
    End Sub

    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
        domain.KeyUp(e.KeyCode)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics
        g.Clear(Color.FromArgb(70, 96, 70))
        For Each item In UI.Frame
            If TypeOf item Is UIRectangle Then
                Dim rect = DirectCast(item, UIRectangle)
                Using brush As New SolidBrush(rect.Color)
                    g.FillRectangle(brush, New Rectangle(rect.Position, rect.Size))
                End Using
            ElseIf TypeOf item Is UIText Then
                Dim text = DirectCast(item, UIText)
                Using font As New System.Drawing.Font(FontFamily.GenericSansSerif, 26 * text.Scale, GraphicsUnit.Pixel), brush As New SolidBrush(text.Color)
                    Dim format As New StringFormat() With {.Alignment = If(text.Centered, StringAlignment.Center, StringAlignment.Near)}
                    g.DrawString(text.Caption, font, brush, text.Position, format)
                End Using
            Else
                Dim texture = DirectCast(item, UITexture)
                Dim file = texture.Filename.Replace("\", "/")
                If Not textures.ContainsKey(file) Then textures(file) = If(IO.File.Exists(file), Image.FromFile(file), Nothing)
                If textures(file) IsNot Nothing Then g.DrawImage(textures(file), New Rectangle(texture.Position, texture.Size))
            End If
        Next
        Using font As New System.Drawing.Font(FontFamily.GenericSansSerif, 14, GraphicsUnit.Pixel)
            If UI.Subtitle IsNot Nothing AndAlso Date.Now < UI.SubtitleUntil Then
                Dim subtitle = UI.Subtitle
                Dim subtitleColor = If(subtitle.StartsWith("~r~"), Color.Red, Color.White)
                Dim format As New StringFormat() With {.Alignment = StringAlignment.Center}
                Using big As New System.Drawing.Font(FontFamily.GenericSansSerif, 24, GraphicsUnit.Pixel), brush As New SolidBrush(subtitleColor)
                    g.DrawString(System.Text.RegularExpressions.Regex.Replace(subtitle, "~\w~", ""), big, brush, New PointF(640, 640), format)
                End Using
            End If
            g.DrawString(StatusLine(), font, Brushes.White, New PointF(8, 690))
            If domain.LastError IsNot Nothing Then g.DrawString("Script error: " & domain.LastError.Message, font, Brushes.OrangeRed, New PointF(8, 670))
        End Using
    End Sub

    Private Function StatusLine() As String
        Dim vehicle = Game.Player.LastVehicle
        Dim custom = Function(isCustom As Boolean, c As Color) If(isCustom, String.Format("{0},{1},{2}", c.R, c.G, c.B), "-")
        Return String.Format("${0}  in vehicle: {1}  pos {2}  colours {3}/{4}/{5}/{6}/{7}  custom {8} {9}  dirt {10:0.00}  engine {11}  blips {12}  disabled {13}",
            Game.Player.Money, Game.Player.Character.IsInVehicle(), vehicle.Position,
            CInt(vehicle.PrimaryColor), CInt(vehicle.SecondaryColor), CInt(vehicle.PearlescentColor), CInt(vehicle.TrimColor), CInt(vehicle.RimColor),
            custom(vehicle.IsPrimaryColorCustom, vehicle.CustomPrimaryColor), custom(vehicle.IsSecondaryColorCustom, vehicle.CustomSecondaryColor),
            vehicle.DirtLevel, If(vehicle.EngineRunning, "on", "off"),
            String.Join(" ", World.Blips.Select(Function(b) b.Position.ToString())), String.Join(" ", Game.DisabledControls))
    End Function
End Class
