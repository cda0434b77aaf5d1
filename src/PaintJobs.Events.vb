' Runs a vehicle paint menu from the script's tick and key-down events. Each tick, Update loads
' settings until they succeed, then OpenMenuWhenInLocationAndBlips opens the menu when the
' player's vehicle is near one of up to three configured points and places map blips once. Pressed
' opens the menu from a key anywhere when OpenMenuEverywhere is set. Both ways of opening reset
' Price, call SetColors and clean the vehicle. While isMenuActive is true, Update reads input,
' draws the menu and clears the just-pressed flags. CheckColor turns an index into CurrentColor,
' and a 60-tick cycle in TickCounter rate-limits the open key through KeyDownEnabled.
Imports GTA
Imports GTA.Math
Imports GTA.Native
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class PaintJobs
    Inherits Script

    ''' <summary>
    ''' Maps an index from 0 to 159 onto the matching PaintColor field and stores it in
    ''' CurrentColor. Every test runs, but at most one can match, so any other value, including a
    ''' negative one, leaves CurrentColor as it was. For example, CheckColor(42) sets CurrentColor
    ''' to PaintColor42. Adding a colour means adding a field and a line here.
    ''' </summary>
    Public Sub CheckColor(ByVal color)
        ' Index 0 is the first entry, and the list runs without gaps up to 159.
        If color = 0 Then CurrentColor = PaintColor0
        If color = 1 Then CurrentColor = PaintColor1
        If color = 2 Then CurrentColor = PaintColor2
        If color = 3 Then CurrentColor = PaintColor3
        If color = 4 Then CurrentColor = PaintColor4
        If color = 5 Then CurrentColor = PaintColor5
        If color = 6 Then CurrentColor = PaintColor6
        If color = 7 Then CurrentColor = PaintColor7
        If color = 8 Then CurrentColor = PaintColor8
        If color = 9 Then CurrentColor = PaintColor9
        If color = 10 Then CurrentColor = PaintColor10
        If color = 11 Then CurrentColor = PaintColor11
        If color = 12 Then CurrentColor = PaintColor12
        If color = 13 Then CurrentColor = PaintColor13
        If color = 14 Then CurrentColor = PaintColor14
        If color = 15 Then CurrentColor = PaintColor15
        If color = 16 Then CurrentColor = PaintColor16
        If color = 17 Then CurrentColor = PaintColor17
        If color = 18 Then CurrentColor = PaintColor18
        If color = 19 Then CurrentColor = PaintColor19
        If color = 20 Then CurrentColor = PaintColor20
        If color = 21 Then CurrentColor = PaintColor21
        If color = 22 Then CurrentColor = PaintColor22
        If color = 23 Then CurrentColor = PaintColor23
        If color = 24 Then CurrentColor = PaintColor24
        If color = 25 Then CurrentColor = PaintColor25
        If color = 26 Then CurrentColor = PaintColor26
        If color = 27 Then CurrentColor = PaintColor27
        If color = 28 Then CurrentColor = PaintColor28
        If color = 29 Then CurrentColor = PaintColor29
        If color = 30 Then CurrentColor = PaintColor30
        If color = 31 Then CurrentColor = PaintColor31
        If color = 32 Then CurrentColor = PaintColor32
        If color = 33 Then CurrentColor = PaintColor33
        If color = 34 Then CurrentColor = PaintColor34
        If color = 35 Then CurrentColor = PaintColor35
        If color = 36 Then CurrentColor = PaintColor36
        If color = 37 Then CurrentColor = PaintColor37
        If color = 38 Then CurrentColor = PaintColor38
        If color = 39 Then CurrentColor = PaintColor39
        If color = 40 Then CurrentColor = PaintColor40
        If color = 41 Then CurrentColor = PaintColor41
        If color = 42 Then CurrentColor = PaintColor42
        If color = 43 Then CurrentColor = PaintColor43
        If color = 44 Then CurrentColor = PaintColor44
        If color = 45 Then CurrentColor = PaintColor45
        If color = 46 Then CurrentColor = PaintColor46
        If color = 47 Then CurrentColor = PaintColor47
        If color = 48 Then CurrentColor = PaintColor48
        If color = 49 Then CurrentColor = PaintColor49
        If color = 50 Then CurrentColor = PaintColor50
        If color = 51 Then CurrentColor = PaintColor51
        If color = 52 Then CurrentColor = PaintColor52
        If color = 53 Then CurrentColor = PaintColor53
        If color = 54 Then CurrentColor = PaintColor54
        If color = 55 Then CurrentColor = PaintColor55
        If color = 56 Then CurrentColor = PaintColor56
        If color = 57 Then CurrentColor = PaintColor57
        If color = 58 Then CurrentColor = PaintColor58
        If color = 59 Then CurrentColor = PaintColor59
        If color = 60 Then CurrentColor = PaintColor60
        If color = 61 Then CurrentColor = PaintColor61
        If color = 62 Then CurrentColor = PaintColor62
        If color = 63 Then CurrentColor = PaintColor63
        If color = 64 Then CurrentColor = PaintColor64
        If color = 65 Then CurrentColor = PaintColor65
        If color = 66 Then CurrentColor = PaintColor66
        If color = 67 Then CurrentColor = PaintColor67
        If color = 68 Then CurrentColor = PaintColor68
        If color = 69 Then CurrentColor = PaintColor69
        If color = 70 Then CurrentColor = PaintColor70
        If color = 71 Then CurrentColor = PaintColor71
        If color = 72 Then CurrentColor = PaintColor72
        If color = 73 Then CurrentColor = PaintColor73
        If color = 74 Then CurrentColor = PaintColor74
        If color = 75 Then CurrentColor = PaintColor75
        If color = 76 Then CurrentColor = PaintColor76
        If color = 77 Then CurrentColor = PaintColor77
        If color = 78 Then CurrentColor = PaintColor78
        If color = 79 Then CurrentColor = PaintColor79
        If color = 80 Then CurrentColor = PaintColor80
        If color = 81 Then CurrentColor = PaintColor81
        If color = 82 Then CurrentColor = PaintColor82
        If color = 83 Then CurrentColor = PaintColor83
        If color = 84 Then CurrentColor = PaintColor84
        If color = 85 Then CurrentColor = PaintColor85
        If color = 86 Then CurrentColor = PaintColor86
        If color = 87 Then CurrentColor = PaintColor87
        If color = 88 Then CurrentColor = PaintColor88
        If color = 89 Then CurrentColor = PaintColor89
        If color = 90 Then CurrentColor = PaintColor90
        If color = 91 Then CurrentColor = PaintColor91
        If color = 92 Then CurrentColor = PaintColor92
        If color = 93 Then CurrentColor = PaintColor93
        If color = 94 Then CurrentColor = PaintColor94
        If color = 95 Then CurrentColor = PaintColor95
        If color = 96 Then CurrentColor = PaintColor96
        If color = 97 Then CurrentColor = PaintColor97
        If color = 98 Then CurrentColor = PaintColor98
        If color = 99 Then CurrentColor = PaintColor99
        If color = 100 Then CurrentColor = PaintColor100
        If color = 101 Then CurrentColor = PaintColor101
        If color = 102 Then CurrentColor = PaintColor102
        If color = 103 Then CurrentColor = PaintColor103
        If color = 104 Then CurrentColor = PaintColor104
        If color = 105 Then CurrentColor = PaintColor105
        If color = 106 Then CurrentColor = PaintColor106
        If color = 107 Then CurrentColor = PaintColor107
        If color = 108 Then CurrentColor = PaintColor108
        If color = 109 Then CurrentColor = PaintColor109
        If color = 110 Then CurrentColor = PaintColor110
        If color = 111 Then CurrentColor = PaintColor111
        If color = 112 Then CurrentColor = PaintColor112
        If color = 113 Then CurrentColor = PaintColor113
        If color = 114 Then CurrentColor = PaintColor114
        If color = 115 Then CurrentColor = PaintColor115
        If color = 116 Then CurrentColor = PaintColor116
        If color = 117 Then CurrentColor = PaintColor117
        If color = 118 Then CurrentColor = PaintColor118
        If color = 119 Then CurrentColor = PaintColor119
        If color = 120 Then CurrentColor = PaintColor120
        If color = 121 Then CurrentColor = PaintColor121
        If color = 122 Then CurrentColor = PaintColor122
        If color = 123 Then CurrentColor = PaintColor123
        If color = 124 Then CurrentColor = PaintColor124
        If color = 125 Then CurrentColor = PaintColor125
        If color = 126 Then CurrentColor = PaintColor126
        If color = 127 Then CurrentColor = PaintColor127
        If color = 128 Then CurrentColor = PaintColor128
        If color = 129 Then CurrentColor = PaintColor129
        If color = 130 Then CurrentColor = PaintColor130
        If color = 131 Then CurrentColor = PaintColor131
        If color = 132 Then CurrentColor = PaintColor132
        If color = 133 Then CurrentColor = PaintColor133
        If color = 134 Then CurrentColor = PaintColor134
        If color = 135 Then CurrentColor = PaintColor135
        If color = 136 Then CurrentColor = PaintColor136
        If color = 137 Then CurrentColor = PaintColor137
        If color = 138 Then CurrentColor = PaintColor138
        If color = 139 Then CurrentColor = PaintColor139
        If color = 140 Then CurrentColor = PaintColor140
        If color = 141 Then CurrentColor = PaintColor141
        If color = 142 Then CurrentColor = PaintColor142
        If color = 143 Then CurrentColor = PaintColor143
        If color = 144 Then CurrentColor = PaintColor144
        If color = 145 Then CurrentColor = PaintColor145
        If color = 146 Then CurrentColor = PaintColor146
        If color = 147 Then CurrentColor = PaintColor147
        If color = 148 Then CurrentColor = PaintColor148
        If color = 149 Then CurrentColor = PaintColor149
        If color = 150 Then CurrentColor = PaintColor150
        If color = 151 Then CurrentColor = PaintColor151
        If color = 152 Then CurrentColor = PaintColor152
        If color = 153 Then CurrentColor = PaintColor153
        If color = 154 Then CurrentColor = PaintColor154
        If color = 155 Then CurrentColor = PaintColor155
        If color = 156 Then CurrentColor = PaintColor156
        If color = 157 Then CurrentColor = PaintColor157
        If color = 158 Then CurrentColor = PaintColor158
        If color = 159 Then CurrentColor = PaintColor159
    End Sub

    ''' <summary>
    ''' Called every tick from Update once settings are loaded. Nothing happens while the player is
    ''' on foot, so neither the location check nor the one-time blip creation runs until the player
    ''' first sits in a vehicle.
    ''' </summary>
    Sub OpenMenuWhenInLocationAndBlips()
        If Game.Player.Character.IsInVehicle = True Then
            ' The vehicle is taken from LastVehicle and kept in CurrentVehicle, which the menu
            ' code shares.
            CurrentVehicle = Game.Player.LastVehicle
            ' A location whose X is 0 counts as not configured. Distance is measured in 2D, so the
            ' fixed height of 30 does not matter, and the vehicle must be within 5 units. For
            ' example, location 1 at (100, 200) and the vehicle at (103, 203, 45) gives about
            ' 4.24, which is inside the radius.
            If (CustomLocation1X <> 0 And CurrentVehicle.Position.DistanceTo2D(New Vector3(CustomLocation1X, CustomLocation1Y, 30)) < 5) Or (CustomLocation2X <> 0 And CurrentVehicle.Position.DistanceTo2D(New Vector3(CustomLocation2X, CustomLocation2Y, 30)) < 5) Or (CustomLocation3X <> 0 And CurrentVehicle.Position.DistanceTo2D(New Vector3(CustomLocation3X, CustomLocation3Y, 30)) < 5) Then
                If Entity.Exists(CurrentVehicle) Then
                    ' MenuOpenedAtLocation latches once the menu opens here. Closing the menu
                    ' while still parked in the radius therefore does not reopen it on the next
                    ' tick, and the latch clears only after the vehicle leaves every radius.
                    If isMenuActive = False And MenuOpenedAtLocation = False Then
                        isMenuActive = True
                        MenuOpenedAtLocation = True
                        ' Each opening starts with a zero price and fresh colours from SetColors,
                        ' and the vehicle's dirt is removed.
                        Price = 0
                        SetColors()
                        CurrentVehicle.DirtLevel = 0
                    End If
                    ' Repeated every tick, so the engine stays off for as long as the menu is open
                    ' inside a location.
                    If isMenuActive = True Then CurrentVehicle.EngineRunning = False
                End If
            Else
                ' Leaving all radii re-arms opening for the next arrival.
                If MenuOpenedAtLocation = True Then
                    MenuOpenedAtLocation = False
                End If
            End If
            ' Blips are created only once, because blipsSpawned is never cleared in this code.
            ' Locations changed after this point get no blips.
            If blipsSpawned = False Then
                If CustomLocation1X <> 0 Then
                    ' Sprite 72 and colour 35 are used for each of the three blips, and
                    ' IsShortRange shows them only when the player is nearby.
                    blip1 = World.CreateBlip(New Vector3(CustomLocation1X, CustomLocation1Y, 30))
                    blip1.Sprite = CType(72, BlipSprite)
                    blip1.Scale = 1
                    blip1.Color = CType(35, BlipColor)
                    blip1.IsShortRange = True

                End If
                If CustomLocation2X <> 0 Then
                    blip2 = World.CreateBlip(New Vector3(CustomLocation2X, CustomLocation2Y, 30))
                    blip2.Sprite = CType(72, BlipSprite)
                    blip2.Scale = 1
                    blip2.Color = CType(35, BlipColor)
                    blip2.IsShortRange = True
                End If
                If CustomLocation3X <> 0 Then
                    blip3 = World.CreateBlip(New Vector3(CustomLocation3X, CustomLocation3Y, 30))
                    blip3.Sprite = CType(72, BlipSprite)
                    blip3.Scale = 1
                    blip3.Color = CType(35, BlipColor)
                    blip3.IsShortRange = True
                End If
                ' Set even when no location is configured, so this block is skipped from then on.
                blipsSpawned = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Tick handler and main loop. LoadSettings is retried each tick until settingsloaded turns
    ''' true. No menu code runs before that, though TickCounter still advances.
    ''' </summary>
    Sub Update(sender As Object, e As EventArgs) Handles Me.Tick
        If settingsloaded = False Then LoadSettings()
        If settingsloaded Then
            OpenMenuWhenInLocationAndBlips()
            If isMenuActive = True Then
                ' Input is read before the menu is drawn, so ShowMenu sees this frame's presses.
                CheckPressed()
                CheckJustPressed()
                ' MenuID 0 means closed, and an opened menu starts at 1. Because the closed branch
                ' below resets MenuID to 0, every opening returns to menu 1.
                If MenuID = 0 Then MenuID = 1
                ShowMenu()
                ' Just-pressed flags are cleared after ShowMenu so each press acts on one frame
                ' only. Without this, a single press would repeat every tick.
                UpJustPressed = False
                DownJustPressed = False
                RightJustPressed = False
                LeftJustPressed = False
                BackJustPressed = False
                SelectJustPressed = False
                MenuPending = True
                ShowInfo()
                ' DisableControlThisFrame lasts only for the current frame, so it has to be called
                ' on every tick while the menu is open.
                If UsePhoneKeys = True Then Game.DisableControlThisFrame(2, 27)
            End If
            ' Checked after the active branch, so a menu closed during ShowMenu on this tick is
            ' already reset here.
            If isMenuActive = False Then
                MenuID = 0
                CurrentVehicle = Game.Player.LastVehicle
                If Entity.Exists(CurrentVehicle) Then
                    ' A vehicle with a Chrome primary colour is kept clean on every tick while the
                    ' menu is closed.
                    If CurrentVehicle.DirtLevel <> 0 And CurrentVehicle.PrimaryColor = VehicleColor.Chrome Then CurrentVehicle.DirtLevel = 0
                End If
            End If
        End If
        ' TickCounter wraps at 3600, and 3600 is a multiple of 60, so the step below keeps an
        ' even spacing across the wrap.
        TickCounter = TickCounter + 1
        If TickCounter >= 3600 Then TickCounter = 0
        ' Re-enables the open key once per 60 ticks, at counts 1, 61, 121 and so on. For example,
        ' a press at count 10 keeps the key disabled until count 61, 51 ticks later, while a press
        ' at count 0 waits only one tick.
        If TickCounter Mod 60 = 1 Then KeyDownEnabled = True
    End Sub

    ''' <summary>
    ''' KeyDown handler for opening the menu away from the configured locations. It acts only when
    ''' the key is KeyOpen, KeyDownEnabled is set and OpenMenuEverywhere is on, and it never closes
    ''' a menu that is already open.
    ''' </summary>
    Sub Pressed(sender As Object, k As KeyEventArgs) Handles Me.KeyDown
        If k.KeyCode = KeyOpen Then
            If KeyDownEnabled Then
                If OpenMenuEverywhere Then
                    ' Unlike the location path, this uses LastVehicle without checking
                    ' IsInVehicle, so the vehicle only has to exist.
                    CurrentVehicle = Game.Player.LastVehicle
                    If Entity.Exists(CurrentVehicle) Then
                        If isMenuActive = False Then
                            isMenuActive = True
                            Price = 0
                            SetColors()
                            CurrentVehicle.DirtLevel = 0
                        End If
                    End If
                    ' Disabled after any accepted press, whether or not the menu opened, until the
                    ' 60-tick cycle in Update enables it again.
                    KeyDownEnabled = False
                End If
            End If
        End If
    End Sub

End Class
