''' <summary>
''' One test for each of the script's jobs, run as its host runs it.
''' </summary>
Public Class JobTests
    Inherits ScriptHost

    <Fact>
    Public Sub Settings_ReadOnTheFirstFrame_ABadNumberRetriedNextFrame()
        ' The entry replaces the shipped VOLUME line, and "abc" makes the first frame's read throw
        ' a FormatException. ScriptDomain keeps it as LastError and the frame goes on.
        Ini("VOLUME=abc")
        Frames(1)
        Assert.False(Script.settingsloaded)
        Assert.IsType(Of FormatException)(Domain.LastError)
        ' With the settings unread, the hotkey opens nothing. Each Tick clears UI.Frame before the
        ' scripts run, so an empty frame shows nothing was drawn.
        Press(Keys.E)
        Assert.Empty(UI.Frame)

        ' Setting Nothing makes the Settings getter load the INI beside the script's assembly
        ' again, so the next frame reads the shipped values asserted below.
        Script.Settings = Nothing
        Frames(1)
        Assert.True(Script.settingsloaded)
        Assert.True(Script.OpenMenuEverywhere)
        Assert.Equal(50, Script.Volume)
    End Sub

    <Fact>
    Public Sub Hotkey_OpensOnTheLastVehicle_ThenLocksForSixtyFrames()
        ' The player starts in a vehicle at the origin, away from any custom location, so with
        ' this entry the hotkey must not open the menu.
        Ini("OPENMENUEVERYWHERE=False")
        Frames(1)
        Press(Keys.E)
        Assert.False(Script.isMenuActive)

        Script.OpenMenuEverywhere = True
        ' Opening the menu takes the dirt from 5 to 0, and the money assert shows it costs
        ' nothing.
        Vehicle.DirtLevel = 5
        Press(Keys.E)
        Assert.Contains("Choose what to paint:", Captions())
        Assert.Equal(0F, Vehicle.DirtLevel)
        Assert.Equal(5000, Game.Player.Money)
        Press(Keys.Back)
        Assert.False(Script.isMenuActive)
        ' Pressed right after closing, the hotkey is still locked; the 60 frames below are enough
        ' for it to work again.
        Press(Keys.E)
        Assert.False(Script.isMenuActive)
        Frames(60)
        Press(Keys.E)
        Assert.True(Script.isMenuActive)
    End Sub

    <Fact>
    Public Sub CustomLocation_OpensTheMenuWithTheEngineOff_AndReArmsOnLeaving()
        ' The two locations come back as blips at Z=30, in the order of their numbers.
        Ini("CUSTOMLOCATION1X=100", "CUSTOMLOCATION1Y=50", "CUSTOMLOCATION2X=-30", "CUSTOMLOCATION2Y=20")
        Frames(1)
        Assert.Equal({New Vector3(100, 50, 30), New Vector3(-30, 20, 30)}, World.Blips.Select(Function(b) b.Position))

        ' This is 3 units off the second location in both X and Y, about 4.24 away, which opens
        ' the menu with no key pressed.
        Vehicle.Position = New Vector3(-27, 23, 0)
        Frames(1)
        Assert.True(Script.isMenuActive)
        ' While the menu is open, an engine turned on is back off after one frame.
        Vehicle.EngineRunning = True
        Frames(1)
        Assert.False(Vehicle.EngineRunning)

        ' Closed at the location, the menu stays shut for the next frames. It opens again only
        ' after the vehicle leaves, here for the origin, and comes back to 4 units off the first
        ' location.
        Press(Keys.Back)
        Frames(5)
        Assert.False(Script.isMenuActive)
        Vehicle.Position = New Vector3(0, 0, 0)
        Frames(1)
        Vehicle.Position = New Vector3(100, 54, 0)
        Frames(1)
        Assert.True(Script.isMenuActive)
    End Sub

    <Fact>
    Public Sub PartMenu_DownAndSelectReachEachPart_BackCloses()
        Open()
        ' These are the pages menu 1's rows lead to; each pass presses i downs, selects, then goes
        ' back with Back.
        Dim pages = {2, 3, 4, 61, 62}
        For i = 0 To 4
            Press(Keys.Down, i)
            Press(Keys.Return)
            Assert.Equal(pages(i), CInt(Script.MenuID))
            Press(Keys.Back)
            Assert.Equal(1, CInt(Script.MenuID))
        Next
        Press(Keys.Back)
        Assert.False(Script.isMenuActive)
    End Sub

    <Fact>
    Public Sub PaintTypeMenu_CellSelectsItsFinish_SecondaryHasNoShiftRow()
        Open()
        ' On page 2's paint type grid, one down and two rights pick the cell whose page is 12 and
        ' which shows Chrome.
        Press(Keys.Return, Keys.Down, Keys.Right, Keys.Right, Keys.Return)
        Assert.Equal(12, CInt(Script.MenuID))
        Assert.Contains("Chrome", Captions())
        Press(Keys.Back, Keys.Back)
        Assert.Equal(1, CInt(Script.MenuID))

        ' The secondary colour's grid lacks the Color Shift row, so three downs there land on the
        ' cell of page 54.
        Press(Keys.Down, Keys.Down, Keys.Return)
        Assert.DoesNotContain("Color Shift", Captions())
        Press(Keys.Down, 3)
        Press(Keys.Return)
        Assert.Equal(54, CInt(Script.MenuID))
    End Sub

    <Fact>
    Public Sub Palette_CursorPreviews_SelectKeepsAndCharges_BackRestores()
        Open()
        ' Moving the cursor previews the colour on primary and secondary alike; selecting charges
        ' 800, taking 5000 to 4200.
        Press(Keys.Return, Keys.Return, Keys.Right)
        Assert.Equal(147, CInt(Vehicle.PrimaryColor))
        Assert.Equal(147, CInt(Vehicle.SecondaryColor))
        Press(Keys.Return)
        Assert.Equal(4200, Game.Player.Money)
        Press(Keys.Right)
        Assert.Equal(VehicleColor.MetallicGraphiteBlack, Vehicle.PrimaryColor)
        ' Back restores the last selected colour, 147, not the one under the cursor, and the money
        ' stays at 4200.
        Press(Keys.Back)
        Assert.Equal(2, CInt(Script.MenuID))
        Assert.Equal(147, CInt(Vehicle.PrimaryColor))
        Assert.Equal(4200, Game.Player.Money)
    End Sub

    <Fact>
    Public Sub ShiftPaint_FirstColourThenShiftColour_EachChargedOnce()
        Open()
        ' On the shift row's page, the primary colour costs 1500, and the shift colour, set in the
        ' pearlescent slot, costs another 1500: 5000, 3500, 2000.
        Press(Keys.Return, Keys.Down, Keys.Down, Keys.Return, Keys.Right, Keys.Return)
        Assert.Equal(22, CInt(Script.MenuID))
        Assert.Equal(147, CInt(Vehicle.PrimaryColor))
        Assert.Equal(3500, Game.Player.Money)
        Press(Keys.Right, Keys.Right, Keys.Return)
        Assert.Equal(VehicleColor.MetallicGraphiteBlack, Vehicle.PearlescentColor)
        Assert.Equal(147, CInt(Vehicle.PrimaryColor))
        Assert.Equal(2000, Game.Player.Money)
    End Sub

    <Fact>
    Public Sub CustomColour_HeldRightStepsAndClamps_ConfirmRecords_BackRestores()
        Open()
        Press(Keys.Return, Keys.Return)
        Press(Keys.Down, 5)
        Press(Keys.Return)
        Assert.Equal(63, CInt(Script.MenuID))
        ' Holding Right raises red from 0 to 12 in three frames, and below, Left takes 255 to 235
        ' in five: four a frame, clamped at 255 over 70 frames.
        Hold(Keys.Right, 3)
        Assert.Equal(Color.FromArgb(12, 0, 0), Vehicle.CustomPrimaryColor)
        Hold(Keys.Right, 70)
        Assert.Equal(255, CInt(Vehicle.CustomPrimaryColor.R))
        Press(Keys.Down, 3)
        Press(Keys.Return)
        ' Confirming on the row three below costs 800, the same as a palette colour.
        Assert.Equal(4200, Game.Player.Money)

        Press(Keys.Up, 3)
        Hold(Keys.Left, 5)
        Assert.Equal(235, CInt(Vehicle.CustomPrimaryColor.R))
        ' Back is left down for a single frame. The unconfirmed 235 is dropped, and the confirmed
        ' 255,0,0 comes back as a custom colour on page 5.
        Domain.KeyDown(Keys.Back)
        Frames(1)
        Assert.Equal(5, CInt(Script.MenuID))
        Assert.True(Vehicle.IsPrimaryColorCustom)
        Assert.Equal(Color.FromArgb(255, 0, 0), Vehicle.CustomPrimaryColor)
    End Sub

    <Fact>
    Public Sub TrimAndWheel_SetTheirColoursForFourHundred()
        Open()
        Press(Keys.Down, 3)
        ' Trim and wheel palettes open straight from menu 1, and each colour costs 400: 5000,
        ' 4600, 4200.
        Press(Keys.Return, Keys.Right, Keys.Return)
        Assert.Equal(147, CInt(Vehicle.TrimColor))
        Assert.Equal(4600, Game.Player.Money)
        Press(Keys.Back)
        Press(Keys.Down, 4)
        Press(Keys.Return, Keys.Right, Keys.Right, Keys.Return)
        Assert.Equal(VehicleColor.MetallicGraphiteBlack, Vehicle.RimColor)
        Assert.Equal(4200, Game.Player.Money)
    End Sub

    <Fact>
    Public Sub InfoPanel_ShowsTitleFinishHalvedPriceAndSwatches()
        Open()
        ' The secondary palette shows its title, finish and a $500 price. ColourAt checks the
        ' swatches at x 763 using the last rectangle drawn at each point.
        Press(Keys.Down, Keys.Down, Keys.Return, Keys.Right, Keys.Return, Keys.Right)
        Assert.Equal(50, CInt(Script.MenuID))
        Assert.Contains("Secondary color", Captions())
        Assert.Contains("Metallic", Captions())
        Assert.Contains("$500", Captions())
        Assert.Equal(Script.PaintColor0, ColourAt(763, 23))
        Assert.Equal(Script.PaintColor147, ColourAt(763, 63))
    End Sub

    <Fact>
    Public Sub Money_TooLittleClosesTheMenuAndRestoresThePaint()
        ' With $100 the selection can't be paid, so the menu closes and the preview reverts to the
        ' starting MetallicBlack. A subtitle with the ~r~ prefix, painted red, appears and the
        ' money is untouched.
        Game.Player.Money = 100
        Open()
        Press(Keys.Return, Keys.Return, Keys.Right)
        Domain.KeyDown(Keys.Return)
        Frames(1)
        Assert.False(Script.isMenuActive)
        Assert.Equal(VehicleColor.MetallicBlack, Vehicle.PrimaryColor)
        Assert.Equal("~r~You don't have enough money.", UI.Subtitle)
        Assert.Equal(100, Game.Player.Money)
    End Sub

    <Fact>
    Public Sub Money_NotRequired_PaintsForFree()
        ' With REQUIRESMONEY off, the same steps keep both the colour and the menu, and the $100
        ' stays.
        Ini("REQUIRESMONEY=False")
        Game.Player.Money = 100
        Open()
        Press(Keys.Return, Keys.Return, Keys.Right, Keys.Return)
        Assert.True(Script.isMenuActive)
        Assert.Equal(147, CInt(Vehicle.PrimaryColor))
        Assert.Equal(100, Game.Player.Money)
    End Sub

    ''' <summary>
    ''' Runs the script from a folder whose Sounds hold only the given clips.
    ''' </summary>
    Private Sub SoundsOnly(ParamArray clips As String())
        ' A fresh random temp folder gets the scripts/PaintJobs/Sounds layout, so relative clip
        ' paths resolve against it.
        Dim sounds = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "scripts", "PaintJobs", "Sounds"))
        For Each clip In clips
            ' The copies come from the shipped folder under the current directory, so they must
            ' run before the directory changes below.
            File.Copy(Path.Combine("scripts", "PaintJobs", "Sounds", clip), Path.Combine(sounds.FullName, clip))
        Next
        ' Three levels up from Sounds is the random folder itself; from here on, opening any clip
        ' not copied raises FileNotFoundException.
        Environment.CurrentDirectory = sounds.Parent.Parent.Parent.FullName
    End Sub

    <Fact>
    Public Sub Sound_PaidSelectOpensSprayWav()
        Open()
        ' Selecting the first cell again, with the shipped sounds in place, raises nothing.
        Press(Keys.Return, Keys.Return, Keys.Return)
        Assert.Null(Domain.LastError)
        SoundsOnly()
        ' A paid change with no clips present fails on Spray.wav, and the exception is kept as
        ' LastError.
        Press(Keys.Right, Keys.Return)
        Assert.EndsWith("Spray.wav", DirectCast(Domain.LastError, FileNotFoundException).FileName)
    End Sub

    <Fact>
    Public Sub Sound_TypeOneOpensBothClips()
        Ini("SOUNDTYPE=1")
        Open()
        ' Only the first clip is present, so an error naming the second shows that SOUNDTYPE 1
        ' opens both.
        SoundsOnly("Rockstar_Spray_1.wav")
        Press(Keys.Return, Keys.Return, Keys.Return)
        Assert.EndsWith("Rockstar_Spray_2.wav", DirectCast(Domain.LastError, FileNotFoundException).FileName)
    End Sub

    <Fact>
    Public Sub Chrome_KeepsTheClosedVehicleClean()
        Frames(1)
        ' The host adds dirt only while driving, so 7 staying 7 shows the script leaves a plain
        ' colour's dirt alone. With Chrome, the next frame sets it to 0 even with the menu closed.
        Vehicle.DirtLevel = 7
        Frames(1)
        Assert.Equal(7.0F, Vehicle.DirtLevel)
        Vehicle.PrimaryColor = VehicleColor.Chrome
        Frames(1)
        Assert.Equal(0F, Vehicle.DirtLevel)
    End Sub

    <Fact>
    Public Sub Keyboard_IniKeysDriveTheMenu_AHeldKeyStepsOnce()
        ' With phone keys off, NumPad2 held for five frames steps down once and Return does
        ' nothing. NumPad5 then selects row 2's page 3, and NumPad0 goes back.
        Ini("USEPHONEKEYSINSTEAD=False")
        Open()
        Hold(Keys.NumPad2, 5)
        Press(Keys.Return)
        Assert.Equal(1, CInt(Script.MenuID))
        Press(Keys.NumPad5)
        Assert.Equal(3, CInt(Script.MenuID))
        Press(Keys.NumPad0)
        Assert.Equal(1, CInt(Script.MenuID))
    End Sub
End Class
