''' <summary>
''' The rules the jobs rest on: how SetColors records a paint and ReturnColors restores it, the
''' palette cursor's limits per finish, where back leads from a custom colour page, and the key
''' bindings' fallbacks.
''' </summary>
Public Class RuleTests
    Inherits ScriptHost

    ''' <summary>
    ''' A custom colour is recorded with its base index's paint type and restored with that
    ''' type's own index, for the primary and the secondary colour alike.
    ''' </summary>
    <Theory>
    <InlineData(7, 0)>
    <InlineData(13, 12)>
    <InlineData(16, 15)>
    <InlineData(22, 21)>
    <InlineData(120, 120)>
    <InlineData(158, 158)>
    <InlineData(118, 117)>
    Public Sub CustomColour_RestoredWithItsPaintType(baseIndex As Integer, restoredIndex As Integer)
        Frames(1)
        Script.CurrentVehicle = Vehicle
        Vehicle.PrimaryColor = CType(baseIndex, VehicleColor)
        Vehicle.SecondaryColor = CType(baseIndex, VehicleColor)
        Vehicle.CustomPrimaryColor = Color.FromArgb(1, 2, 3)
        Vehicle.CustomSecondaryColor = Color.FromArgb(4, 5, 6)
        Script.SetColors()
        Vehicle.ClearCustomPrimaryColor()
        Vehicle.ClearCustomSecondaryColor()
        Vehicle.PrimaryColor = VehicleColor.MetallicRed
        Vehicle.SecondaryColor = VehicleColor.MetallicRed

        Script.ReturnColors()
        Assert.Equal(restoredIndex, CInt(Vehicle.PrimaryColor))
        Assert.Equal(restoredIndex, CInt(Vehicle.SecondaryColor))
        Assert.True(Vehicle.IsPrimaryColorCustom)
        Assert.True(Vehicle.IsSecondaryColorCustom)
        Assert.Equal(Color.FromArgb(1, 2, 3), Vehicle.CustomPrimaryColor)
        Assert.Equal(Color.FromArgb(4, 5, 6), Vehicle.CustomSecondaryColor)
    End Sub

    <Fact>
    Public Sub PlainColours_RestoredExactly_CustomCleared()
        Frames(1)
        Script.CurrentVehicle = Vehicle
        Vehicle.PrimaryColor = VehicleColor.MetallicRed
        Vehicle.SecondaryColor = VehicleColor.MatteBlue
        Vehicle.PearlescentColor = VehicleColor.MetallicLime
        Vehicle.TrimColor = VehicleColor.WornBrown
        Vehicle.RimColor = VehicleColor.UtilRed
        Script.SetColors()
        Vehicle.PrimaryColor = VehicleColor.Chrome
        Vehicle.SecondaryColor = VehicleColor.Chrome
        Vehicle.CustomPrimaryColor = Color.Red
        Vehicle.CustomSecondaryColor = Color.Red
        Vehicle.PearlescentColor = VehicleColor.Chrome
        Vehicle.TrimColor = VehicleColor.Chrome
        Vehicle.RimColor = VehicleColor.Chrome

        Script.ReturnColors()
        Assert.False(Vehicle.IsPrimaryColorCustom)
        Assert.False(Vehicle.IsSecondaryColorCustom)
        Assert.Equal({VehicleColor.MetallicRed, VehicleColor.MatteBlue, VehicleColor.MetallicLime, VehicleColor.WornBrown, VehicleColor.UtilRed},
                     {Vehicle.PrimaryColor, Vehicle.SecondaryColor, Vehicle.PearlescentColor, Vehicle.TrimColor, Vehicle.RimColor})
    End Sub

    ''' <summary>
    ''' From the top-left cell, downs then rights (lefts where negative) leave the cursor at the
    ''' page's limit: the custom row where the finish has one, the shorter last row, the wrap to
    ''' the next or the previous row.
    ''' </summary>
    <Theory>
    <InlineData(5, 9, 0, 1, 6)>
    <InlineData(6, 9, 0, 1, 5)>
    <InlineData(22, 9, 0, 1, 5)>
    <InlineData(62, 9, 0, 1, 5)>
    <InlineData(5, 4, 20, 16, 5)>
    <InlineData(5, 0, 17, 1, 2)>
    <InlineData(5, 1, -1, 17, 1)>
    <InlineData(7, 1, 20, 4, 2)>
    <InlineData(7, 9, 0, 1, 3)>
    <InlineData(8, 1, 20, 5, 2)>
    <InlineData(10, 9, 0, 1, 2)>
    <InlineData(9, 1, 20, 8, 2)>
    <InlineData(11, 9, 0, 1, 2)>
    <InlineData(12, 9, 5, 1, 2)>
    <InlineData(15, 9, 0, 1, 1)>
    <InlineData(14, 0, 20, 4, 1)>
    <InlineData(16, 9, 0, 1, 1)>
    Public Sub PaletteCursor_StopsAtEachFinishsLimits(menuId As Short, downs As Integer, rights As Integer, x As Integer, y As Integer)
        Open()
        Script.MenuID = menuId
        Script.Cursorx = 1
        Press(Keys.Down, downs)
        Press(If(rights < 0, Keys.Left, Keys.Right), System.Math.Abs(rights))
        Assert.Equal({x, y}, {CInt(Script.Cursorx), CInt(Script.Cursory)})
    End Sub

    ''' <summary>
    ''' Back from the last page of each custom colour range returns to the palette it came from.
    ''' </summary>
    <Theory>
    <InlineData(66, 9)>
    <InlineData(69, 14)>
    <InlineData(74, 21)>
    <InlineData(78, 31)>
    <InlineData(81, 36)>
    <InlineData(86, 43)>
    <InlineData(90, 53)>
    <InlineData(93, 58)>
    Public Sub CustomColourBack_ReturnsToItsPalette(customPage As Short, palette As Integer)
        Open()
        Script.MenuID = customPage
        Press(Keys.Back)
        Assert.Equal(palette, CInt(Script.MenuID))
    End Sub

    <Fact>
    Public Sub UnknownSelectKey_FallsBackToNumPad5()
        Ini("USEPHONEKEYSINSTEAD=False", "KEYSELECT=Middle")
        Open()
        Press(Keys.NumPad5)
        Assert.Equal(2, CInt(Script.MenuID))
    End Sub
End Class
