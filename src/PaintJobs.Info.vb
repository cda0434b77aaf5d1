' Draws the paint menu's information panel each time it is called and, as a side effect, sets
' Price for the finish that the current MenuID stands for. ShowInfo reads MenuID, the shared
' PaintJobs fields and the live CurrentVehicle. The installed colors come from OldColor1,
' OldColor2, OldColor3, OldColorp, OldColorw and their custom counterparts, alongside
' SelectedColor, PaintColorCustom and RequiresMoney. Each block tests MenuID on its own, so one
' call can draw labels, a swatch pair comparing the installed and selected colors, a section
' header, a finish name and a sub-label. The shared Text and Rect fields are overwritten by every
' draw and hold only the last element afterwards.
Imports GTA
Imports GTA.Math
Imports GTA.Native
Imports System.Drawing
Imports System.Windows.Forms
Imports NAudio
Imports NAudio.Wave
Imports System.Media


Partial Public Class PaintJobs
    Inherits Script

    ''' <summary>
    ''' Returns nothing. Its results are the drawn elements and Price, which is left at the value of
    ''' the last finish block that matched MenuID.
    ''' </summary>
    Public Sub ShowInfo()
        ' Menus 2 to 4 get only a section header further down. From 5 upward a finish is being
        ' chosen, so the swatch labels and the price are shown. The labels at y 30 and 70 sit
        ' beside the swatches drawn at y 23 and 63.
        If MenuID >= 5 Then
            Text = New UIText("Installed color", New Point(692, 30), 0.4F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()

            Text = New UIText("Selected color", New Point(692, 70), 0.4F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()

            ' Price is drawn here before any block below assigns it. The figure shown is therefore
            ' the value Price held when ShowInfo was entered, for example the 800 set for MenuID 5
            ' on the previous call while that menu stays open.
            If RequiresMoney = True Then
                Text = New UIText("Price:", New Point(300, 70), 0.4F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
                Text.Draw()
                Text = New UIText("$" + Price.ToString, New Point(334, 66), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
                Text.Draw()
            End If
        End If
        ' In VB, And binds tighter than Or, so this reads as 5–21, 27–43 or 63–86. Those are the
        ' body and primary finish menus, minus the shift-color menus 22–26 and 44–48, which have
        ' their own block.
        If MenuID >= 5 And MenuID <= 21 Or MenuID >= 27 And MenuID <= 43 Or MenuID >= 63 And MenuID <= 86 Then
            ' The top swatch (y 23) shows the color installed when the menu opened. A custom color
            ' is drawn straight from OldColorCustom1; otherwise the palette value OldColor1 goes
            ' through CheckColor.
            If isColor1Custom = True Then
                Rect = New UIRectangle(New Point(763, 23), New Size(40, 40), OldColorCustom1)
                Rect.Draw()
            Else
                ' CurrentColor is read right after CheckColor returns, and each swatch repeats the
                ' call with its own value, so each call must stay directly before the Rect that
                ' uses CurrentColor.
                CheckColor(OldColor1)
                Rect = New UIRectangle(New Point(763, 23), New Size(40, 40), CurrentColor)
                Rect.Draw()
            End If
            ' The bottom swatch (y 63) follows the live vehicle rather than a saved flag. When
            ' CurrentVehicle has a custom primary color, PaintColorCustom is drawn instead of
            ' SelectedColor.
            If CurrentVehicle.IsPrimaryColorCustom = True Then
                Rect = New UIRectangle(New Point(763, 63), New Size(40, 40), PaintColorCustom)
                Rect.Draw()
            Else
                CheckColor(SelectedColor)
                Rect = New UIRectangle(New Point(763, 63), New Size(40, 40), CurrentColor)
                Rect.Draw()
            End If

        End If

        ' Secondary finish menus mirror the block above, using the second-color fields and
        ' IsSecondaryColorCustom. Both blocks draw at the same two positions, and their MenuID
        ' ranges are disjoint, so only one pair is drawn per call.
        If (MenuID >= 49 And MenuID <= 60) Or (MenuID >= 87 And MenuID <= 93) Then

            If isColor2Custom = True Then
                Rect = New UIRectangle(New Point(763, 23), New Size(40, 40), OldColorCustom2)
                Rect.Draw()
            Else
                CheckColor(OldColor2)
                Rect = New UIRectangle(New Point(763, 23), New Size(40, 40), CurrentColor)
                Rect.Draw()
            End If
            If CurrentVehicle.IsSecondaryColorCustom = True Then
                Rect = New UIRectangle(New Point(763, 63), New Size(40, 40), PaintColorCustom)
                Rect.Draw()
            Else
                CheckColor(SelectedColor)
                Rect = New UIRectangle(New Point(763, 63), New Size(40, 40), CurrentColor)
                Rect.Draw()
            End If
        End If

        ' Shift-color menus compare OldColorp with SelectedColor and have no custom-color branch.
        If (MenuID >= 22 And MenuID <= 26) Or (MenuID >= 44 And MenuID <= 48) Then
            CheckColor(OldColorp)
            Rect = New UIRectangle(New Point(763, 23), New Size(40, 40), CurrentColor)
            Rect.Draw()
            CheckColor(SelectedColor)
            Rect = New UIRectangle(New Point(763, 63), New Size(40, 40), CurrentColor)
            Rect.Draw()
        End If

        ' The tertiary menu uses OldColor3. Like the wheel block below, it does not check for a
        ' custom color.
        If MenuID = 61 Then
            CheckColor(OldColor3)
            Rect = New UIRectangle(New Point(763, 23), New Size(40, 40), CurrentColor)
            Rect.Draw()
            CheckColor(SelectedColor)
            Rect = New UIRectangle(New Point(763, 63), New Size(40, 40), CurrentColor)
            Rect.Draw()
        End If
        ' The wheel menu uses OldColorw in the same way.
        If MenuID = 62 Then
            CheckColor(OldColorw)
            Rect = New UIRectangle(New Point(763, 23), New Size(40, 40), CurrentColor)
            Rect.Draw()
            CheckColor(SelectedColor)
            Rect = New UIRectangle(New Point(763, 63), New Size(40, 40), CurrentColor)
            Rect.Draw()
        End If

        ' Section headers share position y 15. Their ID ranges are disjoint, so at most one header
        ' is drawn.
        If MenuID = 2 Or (MenuID >= 5 And MenuID <= 26) Or (MenuID >= 63 And MenuID <= 74) Then
            Text = New UIText("Body color", New Point(500, 15), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
        End If

        If MenuID = 3 Or (MenuID >= 27 And MenuID <= 48) Or (MenuID >= 75 And MenuID <= 86) Then
            Text = New UIText("Primary color", New Point(500, 15), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
        End If
        If MenuID = 4 Or (MenuID >= 49 And MenuID <= 60) Or (MenuID >= 87 And MenuID <= 93) Then
            Text = New UIText("Secondary color", New Point(500, 15), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
        End If
        ' The tertiary and wheel menus have no finish step and a flat price of 400.
        If MenuID = 61 Then
            Text = New UIText("Tertiary color", New Point(500, 15), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 400
        End If
        If MenuID = 62 Then
            Text = New UIText("Wheel color", New Point(500, 15), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 400
        End If

        ' The finish blocks are independent Ifs, each listing its ID in every section that offers
        ' it. The last block that matches leaves its Price. For the secondary menus (49–60 and
        ' 87–93) the price is halved, so Gloss at 800 becomes 400.
        If MenuID = 5 Or MenuID = 27 Or MenuID = 49 Or MenuID = 63 Or MenuID = 75 Or MenuID = 87 Then
            Text = New UIText("Gloss", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 800
            If MenuID = 49 Or MenuID = 87 Then
                ' VB's / is floating division. All base prices here are even, so the half is
                ' whole, as in 800 to 400 or 1500 to 750.
                Price = Price / 2
            End If
        End If

        ' Only three IDs are listed: the 63–93 menus offer no Metallic. The same holds for the
        ' other metallic-only finishes below.
        If MenuID = 6 Or MenuID = 28 Or MenuID = 50 Then
            Text = New UIText("Metallic", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 1000
            If MenuID = 50 Then
                Price = Price / 2
            End If
        End If

        ' Matte appears in all six sections, and the secondary IDs 51 and 88 are halved to 750.
        If MenuID = 7 Or MenuID = 29 Or MenuID = 51 Or MenuID = 64 Or MenuID = 76 Or MenuID = 88 Then
            Text = New UIText("Matte", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 1500
            If MenuID = 51 Or MenuID = 88 Then
                Price = Price / 2
            End If
        End If

        If MenuID = 8 Or MenuID = 30 Or MenuID = 52 Or MenuID = 65 Or MenuID = 77 Or MenuID = 89 Then
            Text = New UIText("Clear coat", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 1100
            If MenuID = 52 Or MenuID = 89 Then
                Price = Price / 2
            End If
        End If

        If MenuID = 9 Or MenuID = 31 Or MenuID = 53 Or MenuID = 66 Or MenuID = 78 Or MenuID = 90 Then
            Text = New UIText("Satin", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 2000
            If MenuID = 53 Or MenuID = 90 Then
                Price = Price / 2
            End If
        End If

        ' Clear coat metallic costs 1300 in body and primary, and 650 for secondary (54).
        If MenuID = 10 Or MenuID = 32 Or MenuID = 54 Then
            Text = New UIText("Clear coat metallic", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 1300
            If MenuID = 54 Then
                Price = Price / 2
            End If
        End If

        If MenuID = 11 Or MenuID = 33 Or MenuID = 55 Then
            Text = New UIText("Satin metallic", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 3000
            If MenuID = 55 Then
                Price = Price / 2
            End If
        End If

        ' Chrome costs 2500, which is halved to 1250 for the secondary IDs 56 and 91.
        If MenuID = 12 Or MenuID = 34 Or MenuID = 56 Or MenuID = 67 Or MenuID = 79 Or MenuID = 91 Then
            Text = New UIText("Chrome", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 2500
            If MenuID = 56 Or MenuID = 91 Then
                Price = Price / 2
            End If
        End If

        If MenuID = 13 Or MenuID = 35 Or MenuID = 57 Or MenuID = 68 Or MenuID = 80 Or MenuID = 92 Then
            Text = New UIText("Golden", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 2000
            If MenuID = 57 Or MenuID = 92 Then
                Price = Price / 2
            End If
        End If

        If MenuID = 14 Or MenuID = 36 Or MenuID = 58 Or MenuID = 69 Or MenuID = 81 Or MenuID = 93 Then
            Text = New UIText("Golden brushed", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 1800
            If MenuID = 58 Or MenuID = 93 Then
                Price = Price / 2
            End If
        End If

        ' Golden metallic costs 2200, or 1100 for secondary (59).
        If MenuID = 15 Or MenuID = 37 Or MenuID = 59 Then
            Text = New UIText("Golden metallic", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 2200
            If MenuID = 59 Then
                Price = Price / 2
            End If
        End If

        If MenuID = 16 Or MenuID = 38 Or MenuID = 60 Then
            Text = New UIText("Golden metallic brushed", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 2000
            If MenuID = 60 Then
                Price = Price / 2
            End If
        End If

        ' The shift finishes also match the shift-color menus (22–26 and 44–48). None of them is
        ' halved, because no secondary ID appears in these blocks.
        If MenuID = 17 Or MenuID = 39 Or MenuID = 70 Or MenuID = 82 Or MenuID = 22 Or MenuID = 44 Then
            Text = New UIText("Metallic shift", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 1500
        End If

        If MenuID = 18 Or MenuID = 40 Or MenuID = 71 Or MenuID = 83 Or MenuID = 23 Or MenuID = 45 Then
            Text = New UIText("Clear coat shift", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 1800
        End If

        If MenuID = 19 Or MenuID = 41 Or MenuID = 72 Or MenuID = 84 Or MenuID = 24 Or MenuID = 46 Then
            Text = New UIText("Satin shift", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 3500
        End If

        If MenuID = 20 Or MenuID = 42 Or MenuID = 73 Or MenuID = 85 Or MenuID = 25 Or MenuID = 47 Then
            Text = New UIText("Golden shift", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 2700
        End If

        If MenuID = 21 Or MenuID = 43 Or MenuID = 74 Or MenuID = 86 Or MenuID = 26 Or MenuID = 48 Then
            Text = New UIText("Golden brushed shift", New Point(500, 45), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
            Price = 2500
        End If

        ' In the body and primary sections, shift finishes are chosen in two steps. IDs 17–21 and
        ' 39–43 choose the first color, and the IDs 5 higher (22–26 and 44–48) choose the shift
        ' color, which is why each shift block lists both.
        If MenuID >= 17 And MenuID <= 21 Or MenuID >= 39 And MenuID <= 43 Then
            Text = New UIText("First color", New Point(500, 75), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
        End If
        ' The 63–86 shift entries (70–74 and 82–86) get neither sub-label.
        If (MenuID >= 22 And MenuID <= 26) Or (MenuID >= 44 And MenuID <= 48) Then
            Text = New UIText("Shift color", New Point(500, 75), 0.6F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
        End If

    End Sub

End Class
