' Stand-in for the game's world as the script sees it: the player, the vehicle, blips and input,
' with only the members the script calls. The host window (Host.vb) drives it.

Public NotInheritable Class Game
    Friend Shared ReadOnly PressedKeys As New HashSet(Of Keys)
    Friend Shared ReadOnly DisabledControls As New List(Of String)

    Public Shared Property Player As Player

    Public Shared Function IsKeyPressed(key As Keys) As Boolean
        Return PressedKeys.Contains(key)
    End Function

    ''' <summary>
    ''' The phone controls read the arrow keys, Enter (select) and Backspace (cancel).
    ''' </summary>
    Public Shared Function IsControlPressed(index As Integer, control As Control) As Boolean
        ' This stub ignores index and reads keyboard keys through PressedKeys. The library's call
        ' asks the game whether the control is pressed, for the given index, through the game's
        ' own input bindings.
        Select Case control
            Case Control.PhoneUp : Return IsKeyPressed(Keys.Up)
            Case Control.PhoneDown : Return IsKeyPressed(Keys.Down)
            Case Control.PhoneLeft : Return IsKeyPressed(Keys.Left)
            Case Control.PhoneRight : Return IsKeyPressed(Keys.Right)
            Case Control.PhoneSelect : Return IsKeyPressed(Keys.Return)
            Case Control.PhoneCancel : Return IsKeyPressed(Keys.Back)
        End Select
        Return False
    End Function

    Public Shared Sub DisableControlThisFrame(index As Integer, control As Control)
        ' This stub only records "index:control" text in DisabledControls and never clears it, and
        ' IsControlPressed here never consults that list. The library disables the control in the
        ' game for the current frame.
        DisabledControls.Add(index & ":" & CInt(control))
    End Sub
End Class

Public Enum Control
    PhoneUp = 172
    PhoneDown = 173
    PhoneLeft = 174
    PhoneRight = 175
    PhoneSelect = 176
    PhoneCancel = 177
End Enum

Public Class Player
    Public Property Money As Integer
    Public Property Character As New Ped()
    Public Property LastVehicle As Vehicle
End Class

Public Class Entity
    Public Property Position As Math.Vector3

    Public Shared Function Exists(entity As Entity) As Boolean
        ' This stub only checks for Nothing. The library's Entity.Exists also requires the entity
        ' to still exist in the game.
        Return entity IsNot Nothing
    End Function
End Class

Public Class Ped
    Inherits Entity

    Friend InVehicle As Boolean

    Public Function IsInVehicle() As Boolean
        Return InVehicle
    End Function
End Class

Public Class Vehicle
    Inherits Entity

    Private _customPrimaryColor As Color
    Private _customSecondaryColor As Color

    Public Property PrimaryColor As VehicleColor
    Public Property SecondaryColor As VehicleColor
    Public Property PearlescentColor As VehicleColor
    Public Property TrimColor As VehicleColor
    Public Property RimColor As VehicleColor
    Public Property DirtLevel As Single
    Public Property EngineRunning As Boolean
    Public ReadOnly Property IsPrimaryColorCustom As Boolean
    Public ReadOnly Property IsSecondaryColorCustom As Boolean
    Friend Heading As Single

    Public Property CustomPrimaryColor As Color
        Get
            Return _customPrimaryColor
        End Get
        Set(value As Color)
            _customPrimaryColor = value
            _IsPrimaryColorCustom = True
        End Set
    End Property

    Public Property CustomSecondaryColor As Color
        Get
            Return _customSecondaryColor
        End Get
        Set(value As Color)
            _customSecondaryColor = value
            _IsSecondaryColorCustom = True
        End Set
    End Property

    Public Sub ClearCustomPrimaryColor()
        ' This stub only resets the flag and keeps the stored colour. The library clears the
        ' custom colour on the vehicle in the game.
        _IsPrimaryColorCustom = False
    End Sub

    Public Sub ClearCustomSecondaryColor()
        _IsSecondaryColorCustom = False
    End Sub
End Class

''' <summary>
''' The game's paint colours by their colour index.
''' </summary>
Public Enum VehicleColor
    MetallicBlack = 0
    MetallicGraphiteBlack = 1
    MetallicBlackSteal = 2
    MetallicDarkSilver = 3
    MetallicSilver = 4
    MetallicBlueSilver = 5
    MetallicSteelGray = 6
    MetallicShadowSilver = 7
    MetallicStoneSilver = 8
    MetallicMidnightSilver = 9
    MetallicGunMetal = 10
    MetallicAnthraciteGray = 11
    MatteBlack = 12
    MatteGray = 13
    MatteLightGray = 14
    UtilBlack = 15
    UtilBlackPoly = 16
    UtilDarksilver = 17
    UtilSilver = 18
    UtilGunMetal = 19
    UtilShadowSilver = 20
    WornBlack = 21
    WornGraphite = 22
    WornSilverGray = 23
    WornSilver = 24
    WornBlueSilver = 25
    WornShadowSilver = 26
    MetallicRed = 27
    MetallicTorinoRed = 28
    MetallicFormulaRed = 29
    MetallicBlazeRed = 30
    MetallicGracefulRed = 31
    MetallicGarnetRed = 32
    MetallicDesertRed = 33
    MetallicCabernetRed = 34
    MetallicCandyRed = 35
    MetallicSunriseOrange = 36
    MetallicClassicGold = 37
    MetallicOrange = 38
    MatteRed = 39
    MatteDarkRed = 40
    MatteOrange = 41
    MatteYellow = 42
    UtilRed = 43
    UtilBrightRed = 44
    UtilGarnetRed = 45
    WornRed = 46
    WornGoldenRed = 47
    WornDarkRed = 48
    MetallicDarkGreen = 49
    MetallicRacingGreen = 50
    MetallicSeaGreen = 51
    MetallicOliveGreen = 52
    MetallicGreen = 53
    MetallicGasolineBlueGreen = 54
    MatteLimeGreen = 55
    UtilDarkGreen = 56
    UtilGreen = 57
    WornDarkGreen = 58
    WornGreen = 59
    WornSeaWash = 60
    MetallicMidnightBlue = 61
    MetallicDarkBlue = 62
    MetallicSaxonyBlue = 63
    MetallicBlue = 64
    MetallicMarinerBlue = 65
    MetallicHarborBlue = 66
    MetallicDiamondBlue = 67
    MetallicSurfBlue = 68
    MetallicNauticalBlue = 69
    MetallicBrightBlue = 70
    MetallicPurpleBlue = 71
    MetallicSpinnakerBlue = 72
    MetallicUltraBlue = 73
    MetallicBrightBlue2 = 74
    UtilDarkBlue = 75
    UtilMidnightBlue = 76
    UtilBlue = 77
    UtilSeaFoamBlue = 78
    UtilLightningBlue = 79
    UtilMauiBluePoly = 80
    UtilBrightBlue = 81
    MatteDarkBlue = 82
    MatteBlue = 83
    MatteMidnightBlue = 84
    WornDarkBlue = 85
    WornLightBlue = 87
    MetallicTaxiYellow = 88
    MetallicRaceYellow = 89
    MetallicBronze = 90
    MetallicYellowBird = 91
    MetallicLime = 92
    MetallicChampagne = 93
    MetallicPuebloBeige = 94
    MetallicDarkIvory = 95
    MetallicChocoBrown = 96
    MetallicGoldenBrown = 97
    MetallicLightBrown = 98
    MetallicStrawBeige = 99
    MetallicMossBrown = 100
    MetallicBistonBrown = 101
    MetallicBeechwood = 102
    MetallicDarkBeechwood = 103
    MetallicChocoOrange = 104
    MetallicBeachSand = 105
    MetallicSunBleechedSand = 106
    MetallicCream = 107
    UtilBrown = 108
    UtilMediumBrown = 109
    UtilLightBrown = 110
    MetallicWhite = 111
    MetallicFrostWhite = 112
    WornHoneyBeige = 113
    WornBrown = 114
    WornDarkBrown = 115
    WornStrawBeige = 116
    BrushedSteel = 117
    BrushedBlackSteel = 118
    BrushedAluminium = 119
    Chrome = 120
    WornOffWhite = 121
    UtilOffWhite = 122
    WornOrange = 123
    WornLightOrange = 124
    MetallicSecuricorGreen = 125
    WornTaxiYellow = 126
    PoliceCarBlue = 127
    MatteGreen = 128
    MatteBrown = 129
End Enum

Public NotInheritable Class World
    Friend Shared ReadOnly Blips As New List(Of Blip)

    Public Shared Function CreateBlip(position As Math.Vector3) As Blip
        Dim blip As New Blip(position)
        Blips.Add(blip)
        Return blip
    End Function
End Class

Public Class Blip
    Public ReadOnly Property Position As Math.Vector3
    Public Property Sprite As BlipSprite
    Public Property Scale As Single
    Public Property Color As BlipColor
    Public Property IsShortRange As Boolean

    Friend Sub New(position As Math.Vector3)
        Me.Position = position
    End Sub
End Class

Public Enum BlipSprite
    Standard = 1
End Enum

Public Enum BlipColor
    White = 0
End Enum

Namespace Math
    Public Structure Vector3
        Public X As Single
        Public Y As Single
        Public Z As Single

        Public Sub New(x As Single, y As Single, z As Single)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub

        Public Function DistanceTo2D(other As Vector3) As Single
            Return CSng(System.Math.Sqrt((X - other.X) ^ 2 + (Y - other.Y) ^ 2))
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("({0:0.0}, {1:0.0}, {2:0.0})", X, Y, Z)
        End Function
    End Structure
End Namespace
