' Draws the custom RGB paint panel, previews the chosen color live on CurrentVehicle, and saves or
' restores the vehicle's paint around each change. ShowMenu calls MenuType4 for MenuIDs 63–93
' while a draw is pending. MenuType4 draws the panel, applies input to the Cursory and
' CustomRed/CustomGreen/CustomBlue fields, and writes a base ID plus the custom RGB to the vehicle
' on each call. Confirm calls SetColors, which stores the current paint in the Old* fields and
' isColor1Custom/isColor2Custom, charging Price when RequiresMoney is set. Back calls
' ReturnColors, which reads only those fields, so what it restores depends on the last SetColors
' call.
Imports System.Drawing
Imports System.Media
Imports GTA
Imports GTA.Native
Imports GTA.Math
Imports System.Windows.Forms
Imports NAudio.Wave

Partial Public Class PaintJobs
    Inherits Script

#Region "Customizable Paintjob Menu"

    ''' <summary>
    ''' Runs once per ShowMenu call. It draws from the current state first and applies this call's
    ''' input afterwards, so slider and cursor changes show on the next draw. It also overwrites the
    ''' vehicle's colors on every call, and Confirm or Back hand off to SetColors or ReturnColors
    ''' and can move MenuID out of 63–93.
    ''' </summary>
    Sub MenuType4()
        'Window for title
        Rect = New UIRectangle(New Point(13, 13), New Size(800, 100), Color.FromArgb(100, 0, 0, 0))
        Rect.Draw()
        'Window for category items
        Rect = New UIRectangle(New Point(13, 113), New Size(100, 300), Color.FromArgb(100, 0, 0, 0))
        Rect.Draw()

        'Menu Title
        Text = New UIText("NFS-like Paintjobs By VELTEBEX", New Point(20, 15), 1.0F, Color.White, GTA.Font.HouseScript, False)
        Text.Draw()

        'Category name
        Text = New UIText("Set custom color:", New Point(20, 65), 0.7F, Color.FromArgb(255, 60, 200, 255), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()

        'Selection window
        Rect = New UIRectangle(New Point(113, CursorPosy), New Size(283, 38), Color.FromArgb(255, 0, 0, 0))
        ' The selection frame is two rectangles that follow CursorPosy: a black 283×38 box and a
        ' white 279×34 box inset by 2. The selected row therefore gets a 2-pixel white border
        ' around its 275×30 black bar. With Cursory 1 the frame top is 113, the white starts at
        ' 115, and the bar starts at 117.
        Rect.Draw()
        Rect = New UIRectangle(New Point(115, CursorPosy + 2), New Size(279, 34), Color.FromArgb(255, 255, 255, 255))
        Rect.Draw()
        ' The four row bars sit at y 117, 155, 193 and 231, 38 apart, which is the same step
        ' CursorPosy uses, so the frame lines up with the selected row; the fourth row carries the
        ' Confirm label.
        Rect = New UIRectangle(New Point(117, 117), New Size(275, 30), Color.FromArgb(255, 0, 0, 0))
        Rect.Draw()
        Rect = New UIRectangle(New Point(117, 155), New Size(275, 30), Color.FromArgb(255, 0, 0, 0))
        Rect.Draw()
        Rect = New UIRectangle(New Point(117, 193), New Size(275, 30), Color.FromArgb(255, 0, 0, 0))
        Rect.Draw()
        Rect = New UIRectangle(New Point(117, 231), New Size(275, 30), Color.FromArgb(255, 0, 0, 0))
        Rect.Draw()
        ' Each fill's width in pixels is the channel value itself. A value of 0 draws nothing, and
        ' 255 ends at x 382, still inside the bar that ends at 392. The clamping further down
        ' keeps the fill from overrunning.
        Rect = New UIRectangle(New Point(127, 127), New Size(CustomRed, 10), Color.FromArgb(255, 255, 0, 0))
        Rect.Draw()
        Rect = New UIRectangle(New Point(127, 165), New Size(CustomGreen, 10), Color.FromArgb(255, 0, 255, 0))
        Rect.Draw()
        Rect = New UIRectangle(New Point(127, 203), New Size(CustomBlue, 10), Color.FromArgb(255, 0, 0, 255))
        Rect.Draw()

        Text = New UIText("Red", New Point(20, 117), 0.7F, Color.White, GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()


        Text = New UIText("Green", New Point(20, 155), 0.7F, Color.White, GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Blue", New Point(20, 193), 0.7F, Color.White, GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        ' These numbers show the values from before this call's input, because the adjustment
        ' happens below.
        Text = New UIText(CustomRed.ToString, New Point(398, 119), 0.5F, Color.White, GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText(CustomGreen.ToString, New Point(398, 157), 0.5F, Color.White, GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText(CustomBlue.ToString, New Point(398, 195), 0.5F, Color.White, GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Confirm", New Point(230, 234), 0.5F, Color.White, GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()

        'Colors
        If Cursory = 1 Then
            ' While Left or Right is held, the selected channel moves by 4 on every call rather
            ' than once per press. Going up from 0 it reads 4, 8, … 252, and 256 is clamped to
            ' 255. Going down from 255 it reads 251, 247, … 3, and −1 is clamped to 0.
            If LeftHeld Then CustomRed -= 4
            If RightHeld Then CustomRed += 4
        End If

        If Cursory = 2 Then
            If LeftHeld Then CustomGreen -= 4
            If RightHeld Then CustomGreen += 4
        End If

        If Cursory = 3 Then
            If LeftHeld Then CustomBlue -= 4
            If RightHeld Then CustomBlue += 4
        End If

        ' Up and Down act once per press and stop at the ends instead of wrapping. Rows 1–3 are
        ' the channels and row 4 is Confirm. CursorPosy below is Cursory*38+75, which gives frame
        ' tops of 113, 151, 189 and 227, each 4 above its row bar.
        If UpJustPressed Then Cursory -= 1
        If DownJustPressed Then Cursory += 1
        If Cursory > 4 Then Cursory = 4
        If Cursory < 1 Then Cursory = 1
        ' Clamping after the adjustments keeps each channel within 0–255, the range Color.FromArgb
        ' accepts below. Without it a held key would push a value out of range and FromArgb would
        ' throw.
        If CustomRed > 255 Then CustomRed = 255
        If CustomGreen > 255 Then CustomGreen = 255
        If CustomBlue > 255 Then CustomBlue = 255
        If CustomRed < 0 Then CustomRed = 0
        If CustomGreen < 0 Then CustomGreen = 0
        If CustomBlue < 0 Then CustomBlue = 0

        'Selection window changes posY
        CursorPosy = Cursory * 38 + 75

        ' Every call re-applies a base color ID chosen by MenuID, ahead of the custom RGB. IDs
        ' 63–74 set both primary and secondary, 75–86 set primary only, and 87–93 set secondary
        ' only. The same base IDs repeat across the three groups; for example, 64, 76 and 88 all
        ' use MatteBlack.
        If MenuID = 63 Or MenuID = 70 Then
            CurrentVehicle.PrimaryColor = VehicleColor.MetallicShadowSilver
            CurrentVehicle.SecondaryColor = VehicleColor.MetallicShadowSilver
        End If
        If MenuID = 75 Or MenuID = 82 Then CurrentVehicle.PrimaryColor = VehicleColor.MetallicShadowSilver
        If MenuID = 87 Then CurrentVehicle.SecondaryColor = VehicleColor.MetallicShadowSilver

        If MenuID = 64 Then
            CurrentVehicle.PrimaryColor = VehicleColor.MatteBlack
            CurrentVehicle.SecondaryColor = VehicleColor.MatteBlack
        End If
        If MenuID = 76 Then CurrentVehicle.PrimaryColor = VehicleColor.MatteBlack
        If MenuID = 88 Then CurrentVehicle.SecondaryColor = VehicleColor.MatteBlack

        If MenuID = 65 Or MenuID = 71 Then
            CurrentVehicle.PrimaryColor = VehicleColor.UtilBlack
            CurrentVehicle.SecondaryColor = VehicleColor.UtilBlack
        End If
        If MenuID = 77 Or MenuID = 83 Then CurrentVehicle.PrimaryColor = VehicleColor.UtilBlack
        If MenuID = 89 Then CurrentVehicle.SecondaryColor = VehicleColor.UtilBlack

        If MenuID = 66 Or MenuID = 72 Then
            CurrentVehicle.PrimaryColor = VehicleColor.WornBlack
            CurrentVehicle.SecondaryColor = VehicleColor.WornBlack
        End If
        If MenuID = 78 Or MenuID = 84 Then CurrentVehicle.PrimaryColor = VehicleColor.WornBlack
        If MenuID = 90 Then CurrentVehicle.SecondaryColor = VehicleColor.WornBlack

        If MenuID = 67 Then
            CurrentVehicle.PrimaryColor = VehicleColor.Chrome
            CurrentVehicle.SecondaryColor = VehicleColor.Chrome
        End If
        If MenuID = 79 Then CurrentVehicle.PrimaryColor = VehicleColor.Chrome
        If MenuID = 91 Then CurrentVehicle.SecondaryColor = VehicleColor.Chrome

        If MenuID = 68 Or MenuID = 73 Then
            CurrentVehicle.PrimaryColor = 158
            CurrentVehicle.SecondaryColor = 158
        End If
        If MenuID = 80 Or MenuID = 85 Then CurrentVehicle.PrimaryColor = 158
        If MenuID = 92 Then CurrentVehicle.SecondaryColor = 158

        If MenuID = 69 Or MenuID = 74 Then
            CurrentVehicle.PrimaryColor = VehicleColor.BrushedSteel
            CurrentVehicle.SecondaryColor = VehicleColor.BrushedSteel
        End If
        If MenuID = 81 Or MenuID = 86 Then CurrentVehicle.PrimaryColor = VehicleColor.BrushedSteel
        If MenuID = 93 Then CurrentVehicle.SecondaryColor = VehicleColor.BrushedSteel

        ' These ranges match the base-ID groups above, so the RGB goes to the same side or sides
        ' whose base ID was just set. Writing it on every call keeps the vehicle showing the
        ' slider values as a live preview before anything is confirmed.
        If MenuID >= 63 And MenuID <= 74 Then
            PaintColorCustom = Color.FromArgb(255, CustomRed, CustomGreen, CustomBlue)
            CurrentVehicle.CustomPrimaryColor = PaintColorCustom
            CurrentVehicle.CustomSecondaryColor = PaintColorCustom
        End If
        If MenuID >= 75 And MenuID <= 86 Then
            PaintColorCustom = Color.FromArgb(255, CustomRed, CustomGreen, CustomBlue)
            CurrentVehicle.CustomPrimaryColor = PaintColorCustom
        End If
        If MenuID >= 87 And MenuID <= 93 Then
            PaintColorCustom = Color.FromArgb(255, CustomRed, CustomGreen, CustomBlue)
            CurrentVehicle.CustomSecondaryColor = PaintColorCustom
        End If

        ' Confirm acts only on row 4. SetColors stores the previewed paint, so a later
        ' ReturnColors restores to it rather than to the paint from before the menu opened. With
        ' RequiresMoney set and too little money, SetColors instead reverts the preview and closes
        ' the menu.
        If SelectJustPressed And Cursory = 4 Then
            SetColors()
            ' Only 70–74 and 82–86 leave the menu on confirm: 70–74 become 22–26 and 82–86 become
            ' 44–48, with the cursor reset. Every other ID keeps its MenuID, so the panel stays
            ' up. The two steps cannot chain, because 22–26 lies outside 82–86.
            If MenuID >= 70 And MenuID <= 74 Then
                MenuID -= 48
                Cursorx = 1
                Cursory = 1
            End If
            If MenuID >= 82 And MenuID <= 86 Then
                MenuID -= 38
                Cursorx = 1
                Cursory = 1
            End If
        End If
        ' Back discards the preview: ReturnColors puts the stored paint back, and MenuID is then
        ' mapped to a lower ID.
        If BackJustPressed Then
            ReturnColors()
            ' The first ID of each group maps to a fixed ID: 63 to 5, 75 to 27 and 87 to 49.
            If MenuID = 63 Then MenuID = 5
            If MenuID = 75 Then MenuID = 27
            If MenuID = 87 Then MenuID = 49

            ' Each range has a fixed offset, for example 65 − 57 = 8, 72 − 53 = 19, 84 − 43 = 41
            ' and 92 − 35 = 57. Every result is below 63, so no later line in the chain matches
            ' again and at most one mapping applies.
            If MenuID >= 64 And MenuID <= 66 Then MenuID -= 57
            If MenuID >= 67 And MenuID <= 69 Then MenuID -= 55
            If MenuID >= 70 And MenuID <= 74 Then MenuID -= 53
            If MenuID >= 76 And MenuID <= 78 Then MenuID -= 47
            If MenuID >= 79 And MenuID <= 81 Then MenuID -= 45
            If MenuID >= 82 And MenuID <= 86 Then MenuID -= 43
            If MenuID >= 88 And MenuID <= 90 Then MenuID -= 37
            If MenuID >= 91 And MenuID <= 93 Then MenuID -= 35
            ' The cursor resets on every Back, so the next menu opens on its first item.
            Cursorx = 1
            Cursory = 1
        End If
    End Sub

#End Region

#Region "Set & Return Colors"
    ''' <summary>
    ''' Copies the vehicle's primary, secondary, trim, pearlescent and rim colors into the Old*
    ''' fields and the isColor1Custom/isColor2Custom flags that ReturnColors reads. When
    ''' RequiresMoney is set, it first compares the player's money with Price and takes the copy and
    ''' the payment only if there is enough. Both the free and the paid path then play the spray
    ''' sound when Price is nonzero and PaintingSound is on.
    ''' </summary>
    Sub SetColors()
        ' Free path: the paint is stored without touching money.
        If RequiresMoney = False Then
            ' A custom color is stored in two parts: the base PrimaryColor ID, reduced to one of
            ' seven type codes, and the RGB from CustomPrimaryColor. ReturnColors turns the codes
            ' back into base IDs: 1 MetallicBlack, 2 MatteBlack, 3 UtilBlack, 4 WornBlack, 5
            ' Chrome, 6 ID 158 and 7 BrushedSteel.
            If CurrentVehicle.IsPrimaryColorCustom Then

                ' The ElseIf chain takes the first match. For example, ID 40 falls in 39–42 and
                ' gives 2, 109 falls in 108–110 and gives 3, and 118 falls in 117–119 and gives 7.
                ' An ID that appears in no list and is neither Chrome nor 158 gives 1.
                If (CurrentVehicle.PrimaryColor >= 12 And CurrentVehicle.PrimaryColor <= 14) _
                    Or (CurrentVehicle.PrimaryColor >= 39 And CurrentVehicle.PrimaryColor <= 42) _
                    Or (CurrentVehicle.PrimaryColor >= 82 And CurrentVehicle.PrimaryColor <= 84) _
                    Or (CurrentVehicle.PrimaryColor >= 151 And CurrentVehicle.PrimaryColor <= 155) _
                    Or CurrentVehicle.PrimaryColor = 55 _
                    Or CurrentVehicle.PrimaryColor = 128 _
                    Or CurrentVehicle.PrimaryColor = 129 _
                    Or CurrentVehicle.PrimaryColor = 131 _
                    Or CurrentVehicle.PrimaryColor = 148 _
                    Or CurrentVehicle.PrimaryColor = 149 Then
                    OldPaintType1 = 2
                    'Matte
                ElseIf (CurrentVehicle.PrimaryColor >= 15 And CurrentVehicle.PrimaryColor <= 20) _
                    Or (CurrentVehicle.PrimaryColor >= 43 And CurrentVehicle.PrimaryColor <= 45) _
                    Or (CurrentVehicle.PrimaryColor >= 75 And CurrentVehicle.PrimaryColor <= 81) _
                    Or (CurrentVehicle.PrimaryColor >= 108 And CurrentVehicle.PrimaryColor <= 110) _
                    Or CurrentVehicle.PrimaryColor = 56 _
                    Or CurrentVehicle.PrimaryColor = 57 _
                    Or CurrentVehicle.PrimaryColor = 122 Then
                    OldPaintType1 = 3
                    'Metal
                ElseIf (CurrentVehicle.PrimaryColor >= 21 And CurrentVehicle.PrimaryColor <= 26) _
                    Or (CurrentVehicle.PrimaryColor >= 46 And CurrentVehicle.PrimaryColor <= 48) _
                    Or (CurrentVehicle.PrimaryColor >= 58 And CurrentVehicle.PrimaryColor <= 60) _
                    Or (CurrentVehicle.PrimaryColor >= 85 And CurrentVehicle.PrimaryColor <= 87) _
                    Or (CurrentVehicle.PrimaryColor >= 113 And CurrentVehicle.PrimaryColor <= 116) _
                    Or CurrentVehicle.PrimaryColor = 121 _
                    Or CurrentVehicle.PrimaryColor = 123 _
                    Or CurrentVehicle.PrimaryColor = 124 _
                    Or CurrentVehicle.PrimaryColor = 126 _
                    Or CurrentVehicle.PrimaryColor = 130 _
                    Or CurrentVehicle.PrimaryColor = 132 _
                    Or CurrentVehicle.PrimaryColor = 133 Then
                    OldPaintType1 = 4
                    'Chrome
                ElseIf CurrentVehicle.PrimaryColor = VehicleColor.Chrome Then
                    OldPaintType1 = 5
                    'Misc
                ElseIf CurrentVehicle.PrimaryColor = 158 Then
                    OldPaintType1 = 6
                    'Pearlescent
                ElseIf (CurrentVehicle.PrimaryColor >= 117 And CurrentVehicle.PrimaryColor <= 119) _
                    Or CurrentVehicle.PrimaryColor = 159 Then
                    OldPaintType1 = 7
                    'Chameleon
                Else : OldPaintType1 = 1
                    'Normal Metallic
                End If

                ' Only a custom color records RGB. OldColor1 keeps whatever it held before, and
                ' ReturnColors ignores it while isColor1Custom is True.
                OldColorCustom1 = CurrentVehicle.CustomPrimaryColor
                isColor1Custom = True
            Else
                ' A stock color needs only its ID. OldPaintType1 and OldColorCustom1 keep their
                ' earlier values and go unused while isColor1Custom is False.
                OldColor1 = CurrentVehicle.PrimaryColor
                isColor1Custom = False
            End If

            ' The secondary side gets the same classification, into OldPaintType2,
            ' OldColorCustom2, OldColor2 and isColor2Custom.
            If CurrentVehicle.IsSecondaryColorCustom Then
                If (CurrentVehicle.SecondaryColor >= 12 And CurrentVehicle.SecondaryColor <= 14) _
                Or (CurrentVehicle.SecondaryColor >= 39 And CurrentVehicle.SecondaryColor <= 42) _
                Or (CurrentVehicle.SecondaryColor >= 82 And CurrentVehicle.SecondaryColor <= 84) _
                Or (CurrentVehicle.SecondaryColor >= 151 And CurrentVehicle.SecondaryColor <= 155) _
                Or CurrentVehicle.SecondaryColor = 55 _
                Or CurrentVehicle.SecondaryColor = 128 _
                Or CurrentVehicle.SecondaryColor = 129 _
                Or CurrentVehicle.SecondaryColor = 131 _
                Or CurrentVehicle.SecondaryColor = 148 _
                Or CurrentVehicle.SecondaryColor = 149 Then
                    OldPaintType2 = 2
                    'Matte
                ElseIf (CurrentVehicle.SecondaryColor >= 15 And CurrentVehicle.SecondaryColor <= 20) _
                Or (CurrentVehicle.SecondaryColor >= 43 And CurrentVehicle.SecondaryColor <= 45) _
                Or (CurrentVehicle.SecondaryColor >= 75 And CurrentVehicle.SecondaryColor <= 81) _
                Or (CurrentVehicle.SecondaryColor >= 108 And CurrentVehicle.SecondaryColor <= 110) _
                Or CurrentVehicle.SecondaryColor = 56 _
                Or CurrentVehicle.SecondaryColor = 57 _
                Or CurrentVehicle.SecondaryColor = 122 Then
                    OldPaintType2 = 3
                    'Metal
                ElseIf (CurrentVehicle.SecondaryColor >= 21 And CurrentVehicle.SecondaryColor <= 26) _
                Or (CurrentVehicle.SecondaryColor >= 46 And CurrentVehicle.SecondaryColor <= 48) _
                Or (CurrentVehicle.SecondaryColor >= 58 And CurrentVehicle.SecondaryColor <= 60) _
                Or (CurrentVehicle.SecondaryColor >= 85 And CurrentVehicle.SecondaryColor <= 87) _
                Or (CurrentVehicle.SecondaryColor >= 113 And CurrentVehicle.SecondaryColor <= 116) _
                Or CurrentVehicle.SecondaryColor = 121 _
                Or CurrentVehicle.SecondaryColor = 123 _
                Or CurrentVehicle.SecondaryColor = 124 _
                Or CurrentVehicle.SecondaryColor = 126 _
                Or CurrentVehicle.SecondaryColor = 130 _
                Or CurrentVehicle.SecondaryColor = 132 _
                Or CurrentVehicle.SecondaryColor = 133 Then
                    OldPaintType2 = 4
                    'Chrome
                ElseIf CurrentVehicle.SecondaryColor = VehicleColor.Chrome Then
                    OldPaintType2 = 5
                    'Misc
                ElseIf CurrentVehicle.SecondaryColor = 158 Then
                    OldPaintType2 = 6
                    'Pearlescent
                ElseIf (CurrentVehicle.SecondaryColor >= 117 And CurrentVehicle.SecondaryColor <= 119) _
                    Or CurrentVehicle.SecondaryColor = 159 Then
                    OldPaintType2 = 7
                    'Chameleon
                Else : OldPaintType2 = 1
                    'Normal Metallic
                End If

                OldColorCustom2 = CurrentVehicle.CustomSecondaryColor
                isColor2Custom = True
            Else
                OldColor2 = CurrentVehicle.SecondaryColor
                isColor2Custom = False
            End If

            ' Trim, pearlescent and rim are stored as plain values with no custom case, and
            ' ReturnColors writes them back unconditionally. MenuType4 never sets them, so they
            ' come back as they were when stored.
            OldColor3 = CurrentVehicle.TrimColor
            OldColorp = CurrentVehicle.PearlescentColor
            OldColorw = CurrentVehicle.RimColor

            ' A zero Price plays no sound, even on the free path.
            If Price <> 0 Then
                If PaintingSound Then
                    ' SoundType 0 plays one clip and SoundType 1 plays two in turn. Play returns
                    ' at once, so playback continues while the script carries on.
                    If SoundType = 0 Then
                        ' The path is relative to the process's working directory. Each clip gets
                        ' its own reader, volume channel and DirectSoundOut, and
                        ' WaveChannel32.Volume scales the samples by Volume.
                        Dim AudioFile = New WaveFileReader(".\scripts\PaintJobs\Sounds\Spray.wav")
                        Dim WaveObj = New WaveChannel32(AudioFile)
                        Dim WavePlayer = New DirectSoundOut
                        WaveObj.Volume = Volume
                        WavePlayer.Init(WaveObj)
                        ' Disposing WaveObj once playback has stopped also closes AudioFile.
                        AddHandler WavePlayer.PlaybackStopped, Sub(sender, e) WaveObj.Dispose()
                        WavePlayer.Play()
                    End If
                    If SoundType = 1 Then
                        Dim AudioFile1 = New WaveFileReader(".\scripts\PaintJobs\Sounds\Rockstar_Spray_1.wav")
                        Dim WaveObj1 = New WaveChannel32(AudioFile1)
                        Dim WavePlayer1 = New DirectSoundOut
                        WaveObj1.Volume = Volume
                        WavePlayer1.Init(WaveObj1)
                        AddHandler WavePlayer1.PlaybackStopped, Sub(sender, e) WaveObj1.Dispose()
                        WavePlayer1.Play()
                        ' Script.Wait pauses this script for 2400 ms before the second clip
                        ' starts. For that time the rest of this script's work waits too,
                        ' including drawing this menu and reading input.
                        Script.Wait(2400)
                        Dim AudioFile2 = New WaveFileReader(".\scripts\PaintJobs\Sounds\Rockstar_Spray_2.wav")
                        Dim WaveObj2 = New WaveChannel32(AudioFile2)
                        Dim WavePlayer2 = New DirectSoundOut
                        WaveObj2.Volume = Volume
                        WavePlayer2.Init(WaveObj2)
                        AddHandler WavePlayer2.PlaybackStopped, Sub(sender, e) WaveObj2.Dispose()
                        WavePlayer2.Play()
                    End If

                End If
            End If
        Else
            ' Paid path: money equal to Price is enough, since the test is strictly less than.
            ' With too little money, nothing is charged or stored; the menu closes and
            ' ReturnColors restores the previous stored paint, undoing the live preview.
            If Game.Player.Money < Price Then
                isMenuActive = False
                ReturnColors()
                UI.ShowSubtitle("~r~You don't have enough money.", 4000)
            Else
                ' The paint is stored with the same logic as the free path above.
                If CurrentVehicle.IsPrimaryColorCustom Then
                    If (CurrentVehicle.PrimaryColor >= 12 And CurrentVehicle.PrimaryColor <= 14) _
                    Or (CurrentVehicle.PrimaryColor >= 39 And CurrentVehicle.PrimaryColor <= 42) _
                    Or (CurrentVehicle.PrimaryColor >= 82 And CurrentVehicle.PrimaryColor <= 84) _
                    Or (CurrentVehicle.PrimaryColor >= 151 And CurrentVehicle.PrimaryColor <= 155) _
                    Or CurrentVehicle.PrimaryColor = 55 _
                    Or CurrentVehicle.PrimaryColor = 128 _
                    Or CurrentVehicle.PrimaryColor = 129 _
                    Or CurrentVehicle.PrimaryColor = 131 _
                    Or CurrentVehicle.PrimaryColor = 148 _
                    Or CurrentVehicle.PrimaryColor = 149 Then
                        OldPaintType1 = 2
                        'Matte
                    ElseIf (CurrentVehicle.PrimaryColor >= 15 And CurrentVehicle.PrimaryColor <= 20) _
                    Or (CurrentVehicle.PrimaryColor >= 43 And CurrentVehicle.PrimaryColor <= 45) _
                    Or (CurrentVehicle.PrimaryColor >= 75 And CurrentVehicle.PrimaryColor <= 81) _
                    Or (CurrentVehicle.PrimaryColor >= 108 And CurrentVehicle.PrimaryColor <= 110) _
                    Or CurrentVehicle.PrimaryColor = 56 _
                    Or CurrentVehicle.PrimaryColor = 57 _
                    Or CurrentVehicle.PrimaryColor = 122 Then
                        OldPaintType1 = 3
                        'Metal
                    ElseIf (CurrentVehicle.PrimaryColor >= 21 And CurrentVehicle.PrimaryColor <= 26) _
                    Or (CurrentVehicle.PrimaryColor >= 46 And CurrentVehicle.PrimaryColor <= 48) _
                    Or (CurrentVehicle.PrimaryColor >= 58 And CurrentVehicle.PrimaryColor <= 60) _
                    Or (CurrentVehicle.PrimaryColor >= 85 And CurrentVehicle.PrimaryColor <= 87) _
                    Or (CurrentVehicle.PrimaryColor >= 113 And CurrentVehicle.PrimaryColor <= 116) _
                    Or CurrentVehicle.PrimaryColor = 121 _
                    Or CurrentVehicle.PrimaryColor = 123 _
                    Or CurrentVehicle.PrimaryColor = 124 _
                    Or CurrentVehicle.PrimaryColor = 126 _
                    Or CurrentVehicle.PrimaryColor = 130 _
                    Or CurrentVehicle.PrimaryColor = 132 _
                    Or CurrentVehicle.PrimaryColor = 133 Then
                        OldPaintType1 = 4
                        'Chrome
                    ElseIf CurrentVehicle.PrimaryColor = VehicleColor.Chrome Then
                        OldPaintType1 = 5
                        'Misc
                    ElseIf CurrentVehicle.PrimaryColor = 158 Then
                        OldPaintType1 = 6
                        'Pearlescent
                    ElseIf (CurrentVehicle.PrimaryColor >= 117 And CurrentVehicle.PrimaryColor <= 119) _
                    Or CurrentVehicle.PrimaryColor = 159 Then
                        OldPaintType1 = 7
                        'Chameleon
                    Else : OldPaintType1 = 1
                        'Normal Metallic
                    End If

                    OldColorCustom1 = CurrentVehicle.CustomPrimaryColor
                    isColor1Custom = True
                Else
                    OldColor1 = CurrentVehicle.PrimaryColor
                    isColor1Custom = False
                End If

                If CurrentVehicle.IsSecondaryColorCustom Then
                    If (CurrentVehicle.SecondaryColor >= 12 And CurrentVehicle.SecondaryColor <= 14) _
                    Or (CurrentVehicle.SecondaryColor >= 39 And CurrentVehicle.SecondaryColor <= 42) _
                    Or (CurrentVehicle.SecondaryColor >= 82 And CurrentVehicle.SecondaryColor <= 84) _
                    Or (CurrentVehicle.SecondaryColor >= 151 And CurrentVehicle.SecondaryColor <= 155) _
                    Or CurrentVehicle.SecondaryColor = 55 _
                    Or CurrentVehicle.SecondaryColor = 128 _
                    Or CurrentVehicle.SecondaryColor = 129 _
                    Or CurrentVehicle.SecondaryColor = 131 _
                    Or CurrentVehicle.SecondaryColor = 148 _
                    Or CurrentVehicle.SecondaryColor = 149 Then
                        OldPaintType2 = 2
                        'Matte
                    ElseIf (CurrentVehicle.SecondaryColor >= 15 And CurrentVehicle.SecondaryColor <= 20) _
                    Or (CurrentVehicle.SecondaryColor >= 43 And CurrentVehicle.SecondaryColor <= 45) _
                    Or (CurrentVehicle.SecondaryColor >= 75 And CurrentVehicle.SecondaryColor <= 81) _
                    Or (CurrentVehicle.SecondaryColor >= 108 And CurrentVehicle.SecondaryColor <= 110) _
                    Or CurrentVehicle.SecondaryColor = 56 _
                    Or CurrentVehicle.SecondaryColor = 57 _
                    Or CurrentVehicle.SecondaryColor = 122 Then
                        OldPaintType2 = 3
                        'Metal
                    ElseIf (CurrentVehicle.SecondaryColor >= 21 And CurrentVehicle.SecondaryColor <= 26) _
                    Or (CurrentVehicle.SecondaryColor >= 46 And CurrentVehicle.SecondaryColor <= 48) _
                    Or (CurrentVehicle.SecondaryColor >= 58 And CurrentVehicle.SecondaryColor <= 60) _
                    Or (CurrentVehicle.SecondaryColor >= 85 And CurrentVehicle.SecondaryColor <= 87) _
                    Or (CurrentVehicle.SecondaryColor >= 113 And CurrentVehicle.SecondaryColor <= 116) _
                    Or CurrentVehicle.SecondaryColor = 121 _
                    Or CurrentVehicle.SecondaryColor = 123 _
                    Or CurrentVehicle.SecondaryColor = 124 _
                    Or CurrentVehicle.SecondaryColor = 126 _
                    Or CurrentVehicle.SecondaryColor = 130 _
                    Or CurrentVehicle.SecondaryColor = 132 _
                    Or CurrentVehicle.SecondaryColor = 133 Then
                        OldPaintType2 = 4
                        'Chrome
                    ElseIf CurrentVehicle.SecondaryColor = VehicleColor.Chrome Then
                        OldPaintType2 = 5
                        'Misc
                    ElseIf CurrentVehicle.SecondaryColor = 158 Then
                        OldPaintType2 = 6
                        'Pearlescent
                    ElseIf (CurrentVehicle.SecondaryColor >= 117 And CurrentVehicle.SecondaryColor <= 119) _
                    Or CurrentVehicle.SecondaryColor = 159 Then
                        OldPaintType2 = 7
                        'Chameleon
                    Else : OldPaintType2 = 1
                        'Normal Metallic
                    End If

                    OldColorCustom2 = CurrentVehicle.CustomSecondaryColor
                    isColor2Custom = True
                Else
                    OldColor2 = CurrentVehicle.SecondaryColor
                    isColor2Custom = False
                End If

                OldColor3 = CurrentVehicle.TrimColor
                OldColorp = CurrentVehicle.PearlescentColor
                OldColorw = CurrentVehicle.RimColor
                ' Money is deducted after the paint is stored and before the sound plays; for
                ' example, 1000 with a Price of 250 leaves 750.
                Game.Player.Money -= Price

                ' Inside the paid path a Price of 0 still passes the money check, so the repaint
                ' is free and silent.
                If Price <> 0 Then
                    If PaintingSound Then
                        If SoundType = 0 Then
                            Dim AudioFile = New WaveFileReader(".\scripts\PaintJobs\Sounds\Spray.wav")
                            Dim WaveObj = New WaveChannel32(AudioFile)
                            Dim WavePlayer = New DirectSoundOut
                            WaveObj.Volume = Volume
                            WavePlayer.Init(WaveObj)
                            AddHandler WavePlayer.PlaybackStopped, Sub(sender, e) WaveObj.Dispose()
                            WavePlayer.Play()
                        End If
                        If SoundType = 1 Then
                            Dim AudioFile1 = New WaveFileReader(".\scripts\PaintJobs\Sounds\Rockstar_Spray_1.wav")
                            Dim WaveObj1 = New WaveChannel32(AudioFile1)
                            Dim WavePlayer1 = New DirectSoundOut
                            WaveObj1.Volume = Volume
                            WavePlayer1.Init(WaveObj1)
                            AddHandler WavePlayer1.PlaybackStopped, Sub(sender, e) WaveObj1.Dispose()
                            WavePlayer1.Play()
                            Script.Wait(2400)
                            Dim AudioFile2 = New WaveFileReader(".\scripts\PaintJobs\Sounds\Rockstar_Spray_2.wav")
                            Dim WaveObj2 = New WaveChannel32(AudioFile2)
                            Dim WavePlayer2 = New DirectSoundOut
                            WaveObj2.Volume = Volume
                            WavePlayer2.Init(WaveObj2)
                            AddHandler WavePlayer2.PlaybackStopped, Sub(sender, e) WaveObj2.Dispose()
                            WavePlayer2.Play()
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the paint from the Old* fields and the isColor1Custom/isColor2Custom flags. It is
    ''' called on Back and when a paid paint fails. It undoes whatever MenuType4 previewed, because
    ''' that method rewrites the vehicle's colors on every call.
    ''' </summary>
    Sub ReturnColors()
        If isColor1Custom = True Then
            ' A custom color is rebuilt in two steps: the type code picks a base ID, and then the
            ' saved RGB is put back on top. Only the type of the original ID is kept, not the ID
            ' itself, so any type-2 ID comes back as MatteBlack carrying the old RGB.
            If OldPaintType1 = 1 Then CurrentVehicle.PrimaryColor = VehicleColor.MetallicBlack
            If OldPaintType1 = 2 Then CurrentVehicle.PrimaryColor = VehicleColor.MatteBlack
            If OldPaintType1 = 3 Then CurrentVehicle.PrimaryColor = VehicleColor.UtilBlack
            If OldPaintType1 = 4 Then CurrentVehicle.PrimaryColor = VehicleColor.WornBlack
            If OldPaintType1 = 5 Then CurrentVehicle.PrimaryColor = VehicleColor.Chrome
            If OldPaintType1 = 6 Then CurrentVehicle.PrimaryColor = 158
            If OldPaintType1 = 7 Then CurrentVehicle.PrimaryColor = VehicleColor.BrushedSteel
            CurrentVehicle.CustomPrimaryColor = OldColorCustom1
        End If
        ' For a stock color, the preview's custom RGB is cleared first so that the restored ID is
        ' what remains.
        If isColor1Custom = False Then
            CurrentVehicle.ClearCustomPrimaryColor()
            CurrentVehicle.PrimaryColor = OldColor1
        End If

        ' The secondary side follows the same two cases, using the type-2 fields.
        If isColor2Custom = True Then

            If OldPaintType2 = 1 Then CurrentVehicle.SecondaryColor = VehicleColor.MetallicBlack
            If OldPaintType2 = 2 Then CurrentVehicle.SecondaryColor = VehicleColor.MatteBlack
            If OldPaintType2 = 3 Then CurrentVehicle.SecondaryColor = VehicleColor.UtilBlack
            If OldPaintType2 = 4 Then CurrentVehicle.SecondaryColor = VehicleColor.WornBlack
            If OldPaintType2 = 5 Then CurrentVehicle.SecondaryColor = VehicleColor.Chrome
            If OldPaintType2 = 6 Then CurrentVehicle.SecondaryColor = 158
            If OldPaintType2 = 7 Then CurrentVehicle.SecondaryColor = VehicleColor.BrushedSteel
            CurrentVehicle.CustomSecondaryColor = OldColorCustom2
        End If
        If isColor2Custom = False Then
            CurrentVehicle.ClearCustomSecondaryColor()
            CurrentVehicle.SecondaryColor = OldColor2
        End If

        ' These three are written back every time, whether or not anything changed them.
        CurrentVehicle.TrimColor = OldColor3
        CurrentVehicle.PearlescentColor = OldColorp
        CurrentVehicle.RimColor = OldColorw
    End Sub

#End Region

    ''' <summary>
    ''' Draws at most one menu per pending request, chosen by MenuID range: 1, 2–4, 5–62 or 63–93.
    ''' An ID outside all of these draws nothing and leaves MenuPending set.
    ''' </summary>
    Public Sub ShowMenu()
        ' In a single-line If, the statement after the colon runs only when the condition holds,
        ' so MenuPending is cleared only when a menu was drawn. Clearing it at once also prevents
        ' a second draw in the same call: if one menu moves MenuID into a later range, that
        ' range's check then fails on MenuPending.
        If MenuID = 1 And MenuPending Then MenuType1() : MenuPending = False
        If (MenuID >= 2 And MenuID <= 4) And MenuPending Then MenuType2() : MenuPending = False
        If (MenuID >= 5 And MenuID <= 62) And MenuPending Then MenuType3() : MenuPending = False
        If (MenuID >= 63 And MenuID <= 93) And MenuPending Then MenuType4() : MenuPending = False 'Paint Jobs Customizable
    End Sub

End Class
