' Polls the left, right, up, down, select and back inputs and draws the first two pages of a
' vehicle paint menu. Input comes either from configurable keyboard keys or from the phone
' controls, depending on UsePhoneKeys. CheckJustPressed turns that input into the ...JustPressed
' flags. MenuType1 and MenuType2 read those flags to move Cursorx and Cursory, redraw the page and
' switch pages through the shared MenuID field. The menu methods act on whatever the flags held
' when they were last set, so CheckJustPressed has to run before them in the same update.
Imports GTA, GTA.Math, GTA.Native
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Media
Imports NAudio.Wave
Partial Public Class PaintJobs
    Inherits Script
    ' Menu variables

    Sub CheckPressed()
        ' Records whether left and right are currently held, refreshed on every call. Up, down,
        ' select and back get no held state in this file, only the one-call pulses from
        ' CheckJustPressed.
        If Not UsePhoneKeys
            RightHeld = Game.IsKeyPressed(KeyRight)
            LeftHeld = Game.IsKeyPressed(KeyLeft)
        Else
            ' The phone branch queries control group index 2, the same index CheckJustPressed
            ' uses.
            RightHeld = Game.IsControlPressed(2, GTA.Control.PhoneRight)
            LeftHeld = Game.IsControlPressed(2, GTA.Control.PhoneLeft)
        End If
    End Sub
    ''' <summary>
    ''' Turns each input into a one-call pulse. The ...Released flags are re-arm flags that are
    ''' True while the input is up. When the input goes down while armed, the pulse
    ''' is True for exactly this call and the flag is disarmed, so the pulse reads False on later
    ''' calls until the input is released.
    ''' </summary>
    Sub CheckJustPressed()
        ' The keyboard and phone branches write the same flag fields. If UsePhoneKeys changes
        ' while an input is held, the arming state carries over to the other source.
        If Not UsePhoneKeys
            ' Each input gets a pair of tests that should be complementary. Trace: on the first
            ' pressed call with RightReleased True, the pulse becomes True and RightReleased
            ' becomes False. On the next pressed call, the line below clears the pulse. Once the
            ' key is up, the second test re-arms it.
            If Game.IsKeyPressed(KeyRight) Then
                ' Without this reset the pulse would stay True for as long as the key is held, and
                ' a held key would keep moving the cursor.
                If Not RightReleased Then RightJustPressed = False
                If RightReleased Then
                    RightJustPressed = True
                    RightReleased = False
                End If
            End If
            ' Releasing the key both clears the pulse and re-arms it, so the next press yields one
            ' new pulse.
            If Not Game.IsKeyPressed(KeyRight) Then
                RightJustPressed = False
                RightReleased = True
            End If
            If Game.IsKeyPressed(KeyLeft) Then
                If Not LeftReleased Then LeftJustPressed = False
                If LeftReleased Then
                    LeftJustPressed = True
                    LeftReleased = False
                End If
            End If
            If Not Game.IsKeyPressed(KeyLeft) Then
                LeftJustPressed = False
                LeftReleased = True
            End If
            ' Up and down use the KeyUps and KeyDowns fields and the same arm, fire and disarm
            ' pattern.
            If Game.IsKeyPressed(KeyUps) Then
                If Not UpReleased Then UpJustPressed = False
                If UpReleased Then
                    UpJustPressed = True
                    UpReleased = False
                End If
            End If
            If Not Game.IsKeyPressed(KeyUps) Then
                UpJustPressed = False
                UpReleased = True
            End If
            If Game.IsKeyPressed(KeyDowns) Then
                If Not DownReleased Then DownJustPressed = False
                If DownReleased Then
                    DownJustPressed = True
                    DownReleased = False
                End If
            End If
            If Not Game.IsKeyPressed(KeyDowns) Then
                DownJustPressed = False
                DownReleased = True
            End If
            If Game.IsKeyPressed(KeySelect) Then
                If Not SelectReleased Then SelectJustPressed = False
                If SelectReleased Then
                    SelectJustPressed = True
                    SelectReleased = False
                End If
            End If
            If Not Game.IsKeyPressed(KeySelect) Then
                SelectJustPressed = False
                SelectReleased = True
            End If
            If Game.IsKeyPressed(KeyBack) Then
                If Not BackReleased Then BackJustPressed = False
                If BackReleased Then
                    BackJustPressed = True
                    BackReleased = False
                End If
            End If
            If Not Game.IsKeyPressed(KeyBack) Then
                BackJustPressed = False
                BackReleased = True
            End If
        Else
            ' The phone branch repeats the keyboard logic, using phone controls for the six
            ' inputs.
            If Game.IsControlPressed(2, GTA.Control.PhoneRight) Then
                If Not RightReleased Then RightJustPressed = False
                If RightReleased Then
                    RightJustPressed = True
                    RightReleased = False
                End If
            End If
            If Not Game.IsControlPressed(2, GTA.Control.PhoneRight) Then
                RightJustPressed = False
                RightReleased = True
            End If
            If Game.IsControlPressed(2, GTA.Control.PhoneLeft) Then
                If Not LeftReleased Then LeftJustPressed = False
                If LeftReleased Then
                    LeftJustPressed = True
                    LeftReleased = False
                End If
            End If
            If Not Game.IsControlPressed(2, GTA.Control.PhoneLeft) Then
                LeftJustPressed = False
                LeftReleased = True
            End If
            If Game.IsControlPressed(2, GTA.Control.PhoneUp) Then
                If Not UpReleased Then UpJustPressed = False
                If UpReleased Then
                    UpJustPressed = True
                    UpReleased = False
                End If
            End If
            If Not Game.IsControlPressed(2, GTA.Control.PhoneUp) Then
                UpJustPressed = False
                UpReleased = True
            End If
            If Game.IsControlPressed(2, GTA.Control.PhoneDown) Then
                If Not DownReleased Then DownJustPressed = False
                If DownReleased Then
                    DownJustPressed = True
                    DownReleased = False
                End If
            End If
            If Not Game.IsControlPressed(2, GTA.Control.PhoneDown) Then
                DownJustPressed = False
                DownReleased = True
            End If
            If Game.IsControlPressed(2, GTA.Control.PhoneSelect) Then
                If Not SelectReleased Then SelectJustPressed = False
                If SelectReleased Then
                    SelectJustPressed = True
                    SelectReleased = False
                End If
            End If
            If Not Game.IsControlPressed(2, GTA.Control.PhoneSelect) Then
                SelectJustPressed = False
                SelectReleased = True
            End If
            If Game.IsControlPressed(2, GTA.Control.PhoneCancel) Then
                If Not BackReleased Then BackJustPressed = False
                If BackReleased Then
                    BackJustPressed = True
                    BackReleased = False
                End If
            End If
            If Not Game.IsControlPressed(2, GTA.Control.PhoneCancel) Then
                BackJustPressed = False
                BackReleased = True
            End If
        End If
    End Sub

    Sub MenuType1()
        ' A translucent backdrop (alpha 100 of 255) sits behind the whole page and is drawn first,
        ' so everything after it lands on top.
        Rect = New UIRectangle(New Point(13,13),New Size(800,400), Color.FromArgb(100,0,0,0))
        Rect.Draw()
        Text = New UIText("NFS-like Paintjobs By J. Doe", New Point(20, 15), 1.0, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.HouseScript, False)
        Text.Draw()
        ' The subtitle is drawn in light blue to set it apart from the white item labels.
        Text = New UIText("Choose what to paint:", New Point(20, 65), 0.7, Color.FromArgb(   255, 60, 200, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        
        'Menü Body
        Rect = New UIRectangle(New Point(20,CursorPosy),New Size(386,58), Color.FromArgb(255,255,255,255))
        ' The white highlight is drawn before the black item boxes. Each box then covers its
        ' middle and leaves a 9 px white frame around the selected row. It uses the CursorPosy
        ' from the previous call, so a cursor move shows up on the next call.
        Rect.Draw()
        ' The five item boxes start at y 122 and are spaced 58 px apart (122, 180, 238, 296, 354).
        ' The cursor formula further down is built on that spacing.
        Rect = New UIRectangle(New Point(29,122),New Size(368,40), Color.FromArgb(255,0,0,0))
        Rect.Draw()
        Text = New UIText("Body (primary and secondary color)", New Point(29, 122), 0.7, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        'Menü Primäre Farbe
        Rect = New UIRectangle(New Point(29,180),New Size(368,40), Color.FromArgb(255,0,0,0))
        Rect.Draw()
        Text = New UIText("Primary color", New Point(29, 180), 0.7, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        'Menü Sekundäre Farbe
        Rect = New UIRectangle(New Point(29,238),New Size(368,40), Color.FromArgb(255,0,0,0))
        Rect.Draw()
        Text = New UIText("Secondary color", New Point(29, 238), 0.7, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        'Menü Dach/Innenverkleidung
        Rect = New UIRectangle(New Point(29,296),New Size(368,40), Color.FromArgb(255,0,0,0))
        Rect.Draw()
        Text = New UIText("Tertiary color (roof/interrior color)", New Point(29, 296), 0.7, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        'Menü Felgenfarbe
        Rect = New UIRectangle(New Point(29,354),New Size(368,40), Color.FromArgb(255,0,0,0))
        Rect.Draw()
        Text = New UIText("Wheel color", New Point(29, 354), 0.7, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()

        'Check if up/down is pressed
        If UpJustPressed Then Cursory -= 1
        ' Each up or down pulse moves the cursor one row. Holding the key does not repeat the
        ' move.
        If DownJustPressed Then Cursory += 1

        'Setting max/min for cursor
        If Cursory > 5 Then Cursory = 5
        ' The row index is clamped to 1..5 with no wraparound, so pressing up on the first row
        ' leaves it there.
        If Cursory < 1 Then Cursory = 1
        ' Example: Cursory 1 gives 1*58+55 = 113, which is 9 px above the box at 122. The 58 px
        ' high highlight then ends at 171, 9 px below the box's end at 162. Cursory 5 gives 345,
        ' matching the box at 354.
        CursorPosy = (Cursory*58)+55

        'Open other menus on select, go back on back-Button pressed
        If SelectJustPressed then
            ' Rows 1 to 3 open MenuType2 as MenuID 2, 3 or 4. Rows 4 and 5 jump to MenuID 61 and
            ' 62.
            If Cursory = 1 Then MenuID = 2
            If Cursory = 2 Then MenuID = 3
            If Cursory = 3 Then MenuID = 4
            If Cursory = 4 Then MenuID = 61
            If Cursory = 5 Then MenuID = 62
            ' The cursor is reset so the page that opens starts on its first item.
            Cursorx = 1
            Cursory = 1
        End If 
        If BackJustPressed then
            ' Back closes the menu entirely instead of changing MenuID, and it resets the cursor
            ' for the next time the menu opens.
            isMenuActive = False
            Cursorx = 1
            Cursory = 1
        End If 
    End Sub
    Sub MenuType2()
        ' MenuType2 draws the paint type grid shared by MenuID 2, 3 and 4. MenuID 4 shows only the
        ' Normal and Special rows, while 2 and 3 also show Color Shift.
        Rect = New UIRectangle(New Point(13,13),New Size(800,400), Color.FromArgb(100,0,0,0))
        Rect.Draw()
        Text = New UIText("NFS-like Paintjobs By J. Doe", New Point(20, 15), 1.0, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.HouseScript, False)
        Text.Draw()
        Text = New UIText("Choose paint type:", New Point(20, 65), 0.7, Color.FromArgb(   255, 60, 200, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        
        'Background
        Rect = New UIRectangle(New Point(CursorPosx,CursorPosy),New Size(104,68), Color.FromArgb(255,255,255,255))
        ' The 104x68 white highlight sits behind the selected 86x50 icon with a 9 px frame on
        ' every side. Like MenuType1, it uses the cursor position from the previous call.
        Rect.Draw()
        Text = New UIText("Normal", New Point(20, 122), 0.7, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Special", New Point(20, 222), 0.7, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        ' The Color Shift row label appears only on the pages reached from MenuType1 rows 1 and 2.
        If MenuID = 2 or MenuID = 3 Then
            Text = New UIText("Color Shift", New Point(20, 322), 0.7, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
        End if 

        'Draw Icons for Normal
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Gloss.png", 0, 1, 100, New Point( 113, 113 ), new Size( 86, 50 ) )
        ' Icons sit in 100 px columns starting at x 113, on rows at y 113, 213 and 313. The
        ' Special row has seven columns and the other rows have five, which the column clamp below
        ' enforces.
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Metallic.png", 0, 1, 100, New Point( 213, 113 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Matte.png", 0, 1, 100, New Point( 313, 113 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Clear_Coat.png", 0, 1, 100, New Point( 413, 113 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Satin.png", 0, 1, 100, New Point( 513, 113 ), new Size( 86, 50 ) )
        
        'Draw icons for special
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Clear_Coat_Metallic.png", 0, 1, 100, New Point( 113, 213 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Satin_Metallic.png", 0, 1, 100, New Point( 213, 213 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Chrome.png", 0, 1, 100, New Point( 313, 213 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Golden.png", 0, 1, 100, New Point( 413, 213 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Golden_Brushed.png", 0, 1, 100, New Point( 513, 213 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Golden_Metallic.png", 0, 1, 100, New Point( 613, 213 ), new Size( 86, 50 ) )
        GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Golden_Metallic_Brushed.png", 0, 1, 100, New Point( 713, 213 ), new Size( 86, 50 ) )

        'Draw icons for shift
        If MenuID = 2 or MenuID = 3 Then
            ' These shift icons are drawn under the same MenuID condition as the row label, so
            ' MenuID 4 never shows a third row.
            GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Metallic_Shift.png", 0, 1, 100, New Point( 113, 313 ), new Size( 86, 50 ) )
            GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Clear_Coat_Shift.png", 0, 1, 100, New Point( 213, 313 ), new Size( 86, 50 ) )
            GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Satin_Shift.png", 0, 1, 100, New Point( 313, 313 ), new Size( 86, 50 ) )
            GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Golden_Shift.png", 0, 1, 100, New Point( 413, 313 ), new Size( 86, 50 ) )
            GTA.UI.DrawTexture(".\\scripts\\PaintJobs\\Images\\Golden_Brushed_Shift.png", 0, 1, 100, New Point( 513, 313 ), new Size( 86, 50 ) )
        End if

        'Menu Description Normal
        Text = New UIText("Gloss", New Point(113, 170), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Metallic", New Point(213, 170), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Matte", New Point(313, 170), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Clear coat", New Point(413, 170), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Satin", New Point(513, 170), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()

        'Menu Description Special
        Text = New UIText("Clear coat", New Point(113, 270), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("metallic", New Point(113, 285), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Satin", New Point(213, 270), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("metallic", New Point(213, 285), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Chrome", New Point(313, 270), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("(colored)", New Point(313, 285), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Golden", New Point(413, 270), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Golden brushed", New Point(513, 270), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Golden", New Point(613, 270), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("metallic", New Point(613, 285), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("Golden brushed", New Point(713, 270), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()
        Text = New UIText("metallic", New Point(713, 285), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()

        ' The shift labels follow the same MenuID 2 or 3 rule as the shift icons.
        If MenuID = 2 or MenuID = 3 Then 
            'Menu Description Shift
            Text = New UIText("Metallic", New Point(113, 370), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Text = New UIText("shift", New Point(113, 385), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Text = New UIText("Clear coat", New Point(213, 370), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Text = New UIText("shift", New Point(213, 385), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Text = New UIText("Satin shift", New Point(313, 370), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Text = New UIText("Golden shift", New Point(413, 370), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Text = New UIText("Golden brushed", New Point(513, 370), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Text = New UIText("shift", New Point(513, 385), 0.4, Color.FromArgb(   255, 255, 255, 255 ), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
        End if 


        'Check if left/right is pressed
        If LeftJustPressed Then Cursorx -= 1
        ' Left and right move between columns, and up and down move between rows. All four respond
        ' to one-call pulses.
        If RightJustPressed Then Cursorx += 1
        If UpJustPressed Then Cursory -= 1
        If DownJustPressed Then Cursory += 1

        'Setting max/min for cursor
        If MenuID = 2 or MenuID = 3 Then If Cursory > 3 Then Cursory = 3
        ' The row limit follows the visible rows: 3 for MenuID 2 and 3, 2 for MenuID 4. MenuID 4
        ' clamps before the lower bound is applied.
        If MenuID = 4 Then If Cursory > 2 Then Cursory = 2
        If Cursory < 1 Then Cursory = 1
        ' The column is first held to the widest row, which is the seven Special paints.
        If Cursorx > 7 Then Cursorx = 7
        If Cursorx < 1 Then Cursorx = 1
        ' Only the Special row has columns 6 and 7. Example: moving up from Special column 7 to
        ' row 1 clamps the column to 5, so the cursor lands on the last Normal icon.
        If (Not Cursory = 2) And Cursorx > 5 Then Cursorx = 5
        ' Example: Cursorx 1 and Cursory 1 give (104, 104), which is 9 px up and left of the first
        ' icon at (113, 113). Cursorx 7 gives 704, matching the icon at 713.
        CursorPosy = (Cursory*100)+4
        CursorPosx = (Cursorx*100)+4

        'Handle menu ID, go back on back-button
        If SelectJustPressed then
            ' Each page and row maps to its own contiguous block of IDs. MenuID 2 gives 5..9,
            ' 10..16 and 17..21. MenuID 3 gives 27..31, 32..38 and 39..43. MenuID 4 gives 49..53
            ' and 54..60.
            If MenuID = 2 Then
                If Cursory = 1 Then MenuID = 4+Cursorx 'Paint normal
                If Cursory = 2 Then MenuID = 9+Cursorx 'Paint special
                If Cursory = 3 Then MenuID = 16+Cursorx 'Color Shift
            End If 
            ' These checks run in sequence on the updated MenuID. They work only because no new ID
            ' from the MenuID 2 block equals 3 or 4, and none from the MenuID 3 block equals 4, so
            ' at most one block fires.
            If MenuID = 3 Then
                If Cursory = 1 Then MenuID = 26+Cursorx 'Paint normal
                If Cursory = 2 Then MenuID = 31+Cursorx 'Paint special
                If Cursory = 3 Then MenuID = 38+Cursorx 'Color Shift
            End If 
            ' MenuID 4 has no third row, and the clamp above keeps Cursory at 1 or 2 here.
            If MenuID = 4 Then
                If Cursory = 1 Then MenuID = 48+Cursorx 'Paint normal
                If Cursory = 2 Then MenuID = 53+Cursorx 'Paint special
            End If 
            ' The cursor is reset so the chosen paint page opens at its first item.
            Cursorx = 1
            Cursory = 1
        End If 
        If BackJustPressed then
            ' Back sets MenuID to 1 and resets the cursor, leaving the menu itself active.
            MenuID = 1
            Cursorx = 1
            Cursory = 1
        End If 
    End Sub
End Class
