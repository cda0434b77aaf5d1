Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports GTA
Imports GTA.Native
Imports GTA.Math
Imports NAudio.Wave

Partial Public Class PaintJobs
    Inherits Script

    'Color Palette
    Sub MenuType3()
        ' Translucent header panel behind the title and prompt. It is 800 by 100 pixels at (13,13)
        ' with alpha 100. It is drawn first, so the text and swatches that follow are painted over
        ' it. Rect and Text are shared fields that each drawing step in this method overwrites and
        ' draws at once, so nothing here depends on their earlier values.
        Rect = New UIRectangle(New Point(13, 13), New Size(800, 100), Color.FromArgb(100, 0, 0, 0))
        Rect.Draw()

        ' Narrow panel under the header, spanning x 13 to 113 and y 113 to 413. It is the backdrop
        ' for the "Normal" and "Custom" row labels, so its 300-pixel height has to reach past the
        ' custom swatch row at y 345.
        Rect = New UIRectangle(New Point(13, 113), New Size(100, 300), Color.FromArgb(100, 0, 0, 0))
        Rect.Draw()

        ' Title line at full scale in the header's top-left corner. Its position and style do not
        ' depend on MenuID, so every palette variant shows the same heading.
        Text = New UIText("NFS-like Paintjobs By VELTEBEX", New Point(20, 15), 1.0F, Color.FromArgb(255, 255, 255, 255), GTA.Font.HouseScript, False)
        Text.Draw()

        ' Prompt line in the lower half of the header at scale 0.7. It sits at y 65 so it stays
        ' clear of the title drawn at y 15.
        Text = New UIText("Choose color:", New Point(20, 65), 0.7F, Color.FromArgb(255, 60, 200, 255), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()

        ' Outer black square of the selection frame, 38 by 38 at CursorPosx/CursorPosy. The
        ' swatches are 30 by 30 and sit 4 pixels inside each cursor cell, so the swatch drawn
        ' later covers the middle. What is left visible is a 2-pixel black border around a 2-pixel
        ' white ring. CursorPosx/CursorPosy are recalculated further down this method, so the
        ' frame drawn here is at the position left by the previous call.
        Rect = New UIRectangle(New Point(CursorPosx, CursorPosy), New Size(38, 38), Color.FromArgb(255, 0, 0, 0))
        Rect.Draw()

        ' Inner white square, inset 2 pixels on each side (34 by 34). Together with the black
        ' square it leaves the two-tone ring around the highlighted swatch. Example: cursor cell
        ' (1,1) gives CursorPos (113,113), the white square starts at (115,115) and the swatch at
        ' (117,117).
        Rect = New UIRectangle(New Point(CursorPosx + 2, CursorPosy + 2), New Size(34, 34), Color.FromArgb(255, 255, 255, 255))
        Rect.Draw()

        ' Label beside the first swatch row. Its y of 117 matches the y of row 1 in every palette
        ' layout below, so the label lines up whichever group is shown.
        Text = New UIText("Normal", New Point(20, 117), 0.7F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
        Text.Draw()

        ' The custom row exists only for these MenuIDs: 5, 7 to 9, 12 to 14, 17 to 21, 27, 29 to
        ' 31, 34 to 36, 39 to 43, 49, 51 to 53 and 56 to 58. The same condition repeats at the
        ' custom swatch draw below. If a MenuID is added here, the cursor clamps and the Select
        ' branches must allow the custom row for it too. Otherwise a label with no reachable cell
        ' appears.
        If MenuID = 5 Or (MenuID >= 7 And MenuID <= 9) Or (MenuID >= 12 And MenuID <= 14) Or (MenuID >= 17 And MenuID <= 21) Or MenuID = 27 Or (MenuID >= 29 And MenuID <= 31) Or (MenuID >= 34 And MenuID <= 36) Or (MenuID >= 39 And MenuID <= 43) Or MenuID = 49 Or (MenuID >= 51 And MenuID <= 53) Or (MenuID >= 56 And MenuID <= 58) Then
            Text = New UIText("Custom", New Point(20, 345), 0.7F, Color.FromArgb(255, 255, 255, 255), GTA.Font.ChaletComprimeCologne, False)
            Text.Draw()
        End If

        ' Largest palette: five rows of swatches and, for some of these MenuIDs, a custom row.
        ' Column k (0-based) is drawn at x = 117 + k*38 and rows step down by 38 from y 117. The
        ' 30-pixel swatch plus an 8-pixel gap keeps each swatch 4 pixels inside its 38-pixel
        ' cursor cell. The order of swatches here must match the Cursorx/Cursory to SelectedColor
        ' table further down, cell for cell, or the highlighted swatch and the applied paint will
        ' differ.
        If MenuID = 5 Or MenuID = 6 Or MenuID = 17 Or (MenuID >= 22 And MenuID <= 28) Or MenuID = 39 Or (MenuID >= 44 And MenuID <= 50) Or MenuID = 61 Or MenuID = 62 Then
            Rect = New UIRectangle(New Point(117, 117), New Size(30, 30), PaintColor0)
            Rect.Draw()
            ' Second column: 117 + 1*38 = 155. The last column, k = 16, lands at 117 + 16*38 = 725
            ' and ends at 755, inside the 800-wide header span that starts at 13.
            Rect = New UIRectangle(New Point(117 + 1 * 38, 117), New Size(30, 30), PaintColor147)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 117), New Size(30, 30), PaintColor1)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 117), New Size(30, 30), PaintColor11)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 117), New Size(30, 30), PaintColor2)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 117), New Size(30, 30), PaintColor3)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 117), New Size(30, 30), PaintColor4)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 117), New Size(30, 30), PaintColor5)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 8 * 38, 117), New Size(30, 30), PaintColor6)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 9 * 38, 117), New Size(30, 30), PaintColor7)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 10 * 38, 117), New Size(30, 30), PaintColor8)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 11 * 38, 117), New Size(30, 30), PaintColor9)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 12 * 38, 117), New Size(30, 30), PaintColor10)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 13 * 38, 117), New Size(30, 30), PaintColor27)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 14 * 38, 117), New Size(30, 30), PaintColor28)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 15 * 38, 117), New Size(30, 30), PaintColor29)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 16 * 38, 117), New Size(30, 30), PaintColor150)
            Rect.Draw()

            ' Row 2 at y 155 (117 + 38). Like row 1 it has 17 swatches, which matches the
            ' 17-column wrap in the cursor code.
            Rect = New UIRectangle(New Point(117, 155), New Size(30, 30), PaintColor30)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 155), New Size(30, 30), PaintColor31)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 155), New Size(30, 30), PaintColor32)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 155), New Size(30, 30), PaintColor33)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 155), New Size(30, 30), PaintColor34)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 155), New Size(30, 30), PaintColor143)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 155), New Size(30, 30), PaintColor35)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 155), New Size(30, 30), PaintColor135)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 8 * 38, 155), New Size(30, 30), PaintColor137)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 9 * 38, 155), New Size(30, 30), PaintColor136)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 10 * 38, 155), New Size(30, 30), PaintColor36)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 11 * 38, 155), New Size(30, 30), PaintColor38)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 12 * 38, 155), New Size(30, 30), PaintColor138)
            Rect.Draw()
            ' This swatch is the same for every MenuID in the group. The selection table, however,
            ' picks one of two values for cell (14,2) depending on whether MenuID is 5, 27 or 49.
            Rect = New UIRectangle(New Point(117 + 13 * 38, 155), New Size(30, 30), PaintColor99)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 14 * 38, 155), New Size(30, 30), PaintColor90)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 15 * 38, 155), New Size(30, 30), PaintColor88)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 16 * 38, 155), New Size(30, 30), PaintColor89)
            Rect.Draw()

            ' Row 3 at y 193 (117 + 2*38), 17 swatches, paired with the Cursory = 3 block of the
            ' selection table.
            Rect = New UIRectangle(New Point(117, 193), New Size(30, 30), PaintColor91)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 193), New Size(30, 30), PaintColor139)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 193), New Size(30, 30), PaintColor49)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 193), New Size(30, 30), PaintColor50)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 193), New Size(30, 30), PaintColor51)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 193), New Size(30, 30), PaintColor52)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 193), New Size(30, 30), PaintColor53)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 193), New Size(30, 30), PaintColor54)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 8 * 38, 193), New Size(30, 30), PaintColor92)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 9 * 38, 193), New Size(30, 30), PaintColor144)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 10 * 38, 193), New Size(30, 30), PaintColor125)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 11 * 38, 193), New Size(30, 30), PaintColor141)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 12 * 38, 193), New Size(30, 30), PaintColor61)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 13 * 38, 193), New Size(30, 30), PaintColor62)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 14 * 38, 193), New Size(30, 30), PaintColor63)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 15 * 38, 193), New Size(30, 30), PaintColor64)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 16 * 38, 193), New Size(30, 30), PaintColor140)
            Rect.Draw()

            ' Row 4 at y 231 (117 + 3*38), 17 swatches, paired with the Cursory = 4 block of the
            ' selection table.
            Rect = New UIRectangle(New Point(117, 231), New Size(30, 30), PaintColor65)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 231), New Size(30, 30), PaintColor66)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 231), New Size(30, 30), PaintColor67)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 231), New Size(30, 30), PaintColor68)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 231), New Size(30, 30), PaintColor69)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 231), New Size(30, 30), PaintColor73)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 231), New Size(30, 30), PaintColor70)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 231), New Size(30, 30), PaintColor74)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 8 * 38, 231), New Size(30, 30), PaintColor127)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 9 * 38, 231), New Size(30, 30), PaintColor157)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 10 * 38, 231), New Size(30, 30), PaintColor96)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 11 * 38, 231), New Size(30, 30), PaintColor101)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 12 * 38, 231), New Size(30, 30), PaintColor95)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 13 * 38, 231), New Size(30, 30), PaintColor94)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 14 * 38, 231), New Size(30, 30), PaintColor97)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 15 * 38, 231), New Size(30, 30), PaintColor103)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 16 * 38, 231), New Size(30, 30), PaintColor104)
            Rect.Draw()

            ' Row 5 at y 269 (117 + 4*38) has only 16 swatches, ending at column index 15. This is
            ' why the cursor code caps Cursorx at 16 on row 5 for this group, and why the
            ' selection table has no entry for (17,5).
            Rect = New UIRectangle(New Point(117, 269), New Size(30, 30), PaintColor98)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 269), New Size(30, 30), PaintColor100)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 269), New Size(30, 30), PaintColor102)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 269), New Size(30, 30), PaintColor99)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 269), New Size(30, 30), PaintColor105)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 269), New Size(30, 30), PaintColor106)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 269), New Size(30, 30), PaintColor71)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 269), New Size(30, 30), PaintColor72)
            Rect.Draw()
            ' For cell (9,5) the selection table picks one of two numeric indices depending on
            ' whether MenuID is 5, 27 or 49. This swatch stays the same for all of them.
            Rect = New UIRectangle(New Point(117 + 8 * 38, 269), New Size(30, 30), PaintColor142)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 9 * 38, 269), New Size(30, 30), PaintColor145)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 10 * 38, 269), New Size(30, 30), PaintColor107)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 11 * 38, 269), New Size(30, 30), PaintColor111)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 12 * 38, 269), New Size(30, 30), PaintColor112)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 13 * 38, 269), New Size(30, 30), PaintColor134)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 14 * 38, 269), New Size(30, 30), PaintColor156)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 15 * 38, 269), New Size(30, 30), PaintColor93)
            Rect.Draw()
        End If

        ' Second palette layout, used for MenuIDs 7, 29 and 51: 17 swatches in row 1 and 4 in row
        ' 2, with the custom row below. The cursor clamps for these IDs (Cursorx at most 4 on row
        ' 2) follow from these counts.
        If MenuID = 7 Or MenuID = 29 Or MenuID = 51 Then
            Rect = New UIRectangle(New Point(117, 117), New Size(30, 30), PaintColor12)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 117), New Size(30, 30), PaintColor13)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 117), New Size(30, 30), PaintColor14)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 117), New Size(30, 30), PaintColor131)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 117), New Size(30, 30), PaintColor83)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 117), New Size(30, 30), PaintColor82)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 117), New Size(30, 30), PaintColor84)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 117), New Size(30, 30), PaintColor149)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 8 * 38, 117), New Size(30, 30), PaintColor148)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 9 * 38, 117), New Size(30, 30), PaintColor39)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 10 * 38, 117), New Size(30, 30), PaintColor40)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 11 * 38, 117), New Size(30, 30), PaintColor41)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 12 * 38, 117), New Size(30, 30), PaintColor42)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 13 * 38, 117), New Size(30, 30), PaintColor55)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 14 * 38, 117), New Size(30, 30), PaintColor128)
            Rect.Draw()

            ' Column 16 of row 1, drawn like the others at 117 + 15*38 = 687. It corresponds to
            ' selection cell (16,1).
            Rect = New UIRectangle(New Point(117 + 15 * 38, 117), New Size(30, 30), PaintColor151)
            Rect.Draw()

            ' Last column of row 1 at 117 + 16*38 = 725, matched to selection cell (17,1).
            Rect = New UIRectangle(New Point(117 + 16 * 38, 117), New Size(30, 30), PaintColor155)
            Rect.Draw()

            ' Row 2 of this layout, at y 155. It holds four swatches, matched to selection cells
            ' (1,2) to (4,2).
            Rect = New UIRectangle(New Point(117, 155), New Size(30, 30), PaintColor152)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 155), New Size(30, 30), PaintColor129)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 155), New Size(30, 30), PaintColor153)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 155), New Size(30, 30), PaintColor154)
            Rect.Draw()
        End If

        ' Third palette layout, used for MenuIDs 8, 10, 18, 30, 32, 40, 52 and 54: 17 swatches in
        ' row 1 and 5 in row 2. Only some of these IDs also get a custom row; 10, 32 and 54 do
        ' not, which the cursor clamps enforce.
        If MenuID = 8 Or MenuID = 10 Or MenuID = 18 Or MenuID = 30 Or MenuID = 32 Or MenuID = 40 Or MenuID = 52 Or MenuID = 54 Then
            Rect = New UIRectangle(New Point(117, 117), New Size(30, 30), PaintColor15)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 117), New Size(30, 30), PaintColor16)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 117), New Size(30, 30), PaintColor17)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 117), New Size(30, 30), PaintColor18)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 117), New Size(30, 30), PaintColor19)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 117), New Size(30, 30), PaintColor20)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 117), New Size(30, 30), PaintColor43)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 117), New Size(30, 30), PaintColor44)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 8 * 38, 117), New Size(30, 30), PaintColor45)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 9 * 38, 117), New Size(30, 30), PaintColor56)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 10 * 38, 117), New Size(30, 30), PaintColor57)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 11 * 38, 117), New Size(30, 30), PaintColor75)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 12 * 38, 117), New Size(30, 30), PaintColor76)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 13 * 38, 117), New Size(30, 30), PaintColor77)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 14 * 38, 117), New Size(30, 30), PaintColor78)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 15 * 38, 117), New Size(30, 30), PaintColor79)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 16 * 38, 117), New Size(30, 30), PaintColor80)
            Rect.Draw()

            ' Row 2 has five swatches, which is why the cursor code caps Cursorx at 5 when Cursory
            ' is 2 for this group.
            Rect = New UIRectangle(New Point(117, 155), New Size(30, 30), PaintColor81)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 155), New Size(30, 30), PaintColor108)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 155), New Size(30, 30), PaintColor109)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 155), New Size(30, 30), PaintColor110)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 155), New Size(30, 30), PaintColor122)
            Rect.Draw()
        End If

        ' Fourth palette layout, used for MenuIDs 9, 11, 19, 31, 33, 41, 53 and 55: 17 swatches in
        ' row 1 and 8 in row 2. The custom row applies to all of them except 11, 33 and 55.
        If MenuID = 9 Or MenuID = 11 Or MenuID = 19 Or MenuID = 31 Or MenuID = 33 Or MenuID = 41 Or MenuID = 53 Or MenuID = 55 Then
            Rect = New UIRectangle(New Point(117, 117), New Size(30, 30), PaintColor21)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 117), New Size(30, 30), PaintColor22)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 117), New Size(30, 30), PaintColor23)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 117), New Size(30, 30), PaintColor24)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 117), New Size(30, 30), PaintColor25)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 117), New Size(30, 30), PaintColor26)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 117), New Size(30, 30), PaintColor46)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 117), New Size(30, 30), PaintColor47)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 8 * 38, 117), New Size(30, 30), PaintColor48)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 9 * 38, 117), New Size(30, 30), PaintColor58)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 10 * 38, 117), New Size(30, 30), PaintColor59)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 11 * 38, 117), New Size(30, 30), PaintColor133)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 12 * 38, 117), New Size(30, 30), PaintColor60)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 13 * 38, 117), New Size(30, 30), PaintColor85)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 14 * 38, 117), New Size(30, 30), PaintColor87)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 15 * 38, 117), New Size(30, 30), PaintColor113)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 16 * 38, 117), New Size(30, 30), PaintColor114)
            Rect.Draw()

            ' Row 2 has eight swatches, matching the cap of Cursorx at 8 on Cursory 2 for this
            ' group.
            Rect = New UIRectangle(New Point(117, 155), New Size(30, 30), PaintColor115)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 155), New Size(30, 30), PaintColor116)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 155), New Size(30, 30), PaintColor123)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 155), New Size(30, 30), PaintColor124)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 4 * 38, 155), New Size(30, 30), PaintColor130)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 5 * 38, 155), New Size(30, 30), PaintColor126)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 6 * 38, 155), New Size(30, 30), PaintColor121)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 7 * 38, 155), New Size(30, 30), PaintColor132)
            Rect.Draw()
        End If

        ' Single-swatch layout for MenuIDs 12, 34 and 56. The only regular cell is (1,1); the
        ' custom row below is the only other place the cursor can go.
        If MenuID = 12 Or MenuID = 34 Or MenuID = 56 Then
            Rect = New UIRectangle(New Point(117, 117), New Size(30, 30), PaintColor120)
            Rect.Draw()
        End If

        ' Single-swatch layout for MenuIDs 13, 15, 20, 35, 37, 42, 57 and 59. It shows one
        ' numeric-index paint in cell (1,1). For 15, 37 and 59 the cursor is pinned to this cell
        ' because they have no custom row.
        If MenuID = 13 Or MenuID = 15 Or MenuID = 20 Or MenuID = 35 Or MenuID = 37 Or MenuID = 42 Or MenuID = 57 Or MenuID = 59 Then
            Rect = New UIRectangle(New Point(117, 117), New Size(30, 30), PaintColor158)
            Rect.Draw()
        End If

        ' Four-swatch layout for MenuIDs 14, 16, 21, 36, 38, 43, 58 and 60. The selection table
        ' maps the four cells, left to right, to three named brushed finishes and one numeric
        ' index.
        If MenuID = 14 Or MenuID = 16 Or MenuID = 21 Or MenuID = 36 Or MenuID = 38 Or MenuID = 43 Or MenuID = 58 Or MenuID = 60 Then
            Rect = New UIRectangle(New Point(117, 117), New Size(30, 30), PaintColor117)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 1 * 38, 117), New Size(30, 30), PaintColor118)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 2 * 38, 117), New Size(30, 30), PaintColor119)
            Rect.Draw()
            Rect = New UIRectangle(New Point(117 + 3 * 38, 117), New Size(30, 30), PaintColor159)
            Rect.Draw()
        End If


        ' Custom swatch at y 345, under the same MenuID condition as the "Custom" label. It shows
        ' the current PaintColorCustom, so it reflects whatever value that field holds on this
        ' call.
        If MenuID = 5 Or (MenuID >= 7 And MenuID <= 9) Or (MenuID >= 12 And MenuID <= 14) Or (MenuID >= 17 And MenuID <= 21) Or MenuID = 27 Or (MenuID >= 29 And MenuID <= 31) Or (MenuID >= 34 And MenuID <= 36) Or (MenuID >= 39 And MenuID <= 43) Or MenuID = 49 Or (MenuID >= 51 And MenuID <= 53) Or (MenuID >= 56 And MenuID <= 58) Then
            Rect = New UIRectangle(New Point(117, 345), New Size(30, 30), PaintColorCustom)
            Rect.Draw()
        End If

        ' The JustPressed flags are read once per call. Each press moves the cursor by exactly one
        ' cell, and holding a key does not repeat unless the flag is raised again. Movement is
        ' applied first, and the wrap and clamp steps below then correct any out-of-range result.
        If LeftJustPressed Then
            Cursorx = Cursorx - 1
        End If

        ' Moving right can push Cursorx to 18 for a moment; the wrap step below turns that into
        ' column 1 of the next row.
        If RightJustPressed Then
            Cursorx = Cursorx + 1
        End If

        ' Cursory counts from 1 at the top row, so up decreases it. Values below 1 are clamped to
        ' 1 by each layout's block further down.
        If UpJustPressed Then
            Cursory = Cursory - 1
        End If

        ' Down can push Cursory past a layout's last row. Each layout block clamps it back, and
        ' some blocks also snap Cursorx when the custom row is reached.
        If DownJustPressed Then
            Cursory = Cursory + 1
        End If


        ' Wrap past the right edge of a 17-column row: column 18 becomes column 1 of the next row.
        ' Example: at (17,2) pressing right gives Cursorx 18, which becomes (1,3). This runs
        ' before the per-layout clamps, so a wrap into a row that does not exist is corrected
        ' there.
        If Cursorx > 17 Then
            Cursorx = 1
            Cursory = Cursory + 1
        End If

        ' Wrap past the left edge to column 17 of the previous row. Example: at (1,1) pressing
        ' left gives (0,1), then (17,0), and the layout clamp raises Cursory to 1, so the cursor
        ' ends on (17,1). For a short row, the row-length cap below pulls column 17 back in, e.g.
        ' to 16 on row 5 of the largest palette.
        If Cursorx < 1 Then
            Cursorx = 17
            Cursory = Cursory - 1
        End If

        ' Cursor limits for the largest palette. Rows 1 to 5 are swatches and row 6 is the custom
        ' cell. These checks run in order, and later checks see the values set by earlier ones.
        If MenuID = 5 Or MenuID = 6 Or MenuID = 17 Or (MenuID >= 22 And MenuID <= 28) Or MenuID = 39 Or (MenuID >= 44 And MenuID <= 50) Or MenuID = 61 Or MenuID = 62 Then
            ' Row 6 is the largest value any MenuID in this group can reach; MenuIDs without a
            ' custom row are held to 5 a few steps later.
            If Cursory > 6 Then
                Cursory = 6
            End If

            If Cursory < 1 Then
                Cursory = 1
            End If

            ' The custom row has a single cell, so reaching it always puts the cursor in column 1,
            ' whatever column it came from.
            If Cursory = 6 Then
                Cursorx = 1
            End If

            ' Row 5 has only 16 swatches, so any column from 16 up becomes 16. Example: at (16,5)
            ' pressing right gives Cursorx 17. That is not above 17, so no wrap happens, and this
            ' cap returns it to 16.
            If Cursory = 5 And Cursorx >= 16 Then
                Cursorx = 16
            End If

            ' These MenuIDs have no custom row, so Cursory is held to 5. This runs after the row-6
            ' check above, so a cursor pushed down from row 5 has Cursorx set to 1 before Cursory
            ' is lowered back to 5. Example: (10,5) pressing down becomes (1,6), then (1,5).
            If MenuID = 6 Or (MenuID >= 22 And MenuID <= 26) Or MenuID = 28 Or (MenuID >= 44 And MenuID <= 48) Or MenuID = 50 Or MenuID = 61 Or MenuID = 62 Then
                If Cursory > 5 Then
                    Cursory = 5
                End If
            End If

            ' Rows 1 to 5 map to pixel y = Cursory*38 + 75. Example: row 1 gives 113 and row 5
            ' gives 265, each 4 pixels above the swatch row (117 and 269).
            If Cursory < 6 Then
                CursorPosy = Cursory * 38 + 75
            End If

            ' The custom row uses offset 113 instead of 75, skipping one row slot: 6*38 + 113 =
            ' 341, which is 4 pixels above the custom swatch at y 345.
            If Cursory = 6 Then
                CursorPosy = Cursory * 38 + 113
            End If

            ' Column pixel x is the same for every layout: Cursorx*38 + 75. Example: column 1
            ' gives 113 (swatch at 117) and column 17 gives 721 (swatch at 725).
            CursorPosx = Cursorx * 38 + 75
        End If
        ' Cursor limits for the matte layout (MenuIDs 7, 29, 51). Rows 1 and 2 are swatches and
        ' row 3 is the custom cell; all three IDs have the custom row.
        If MenuID = 7 Or MenuID = 29 Or MenuID = 51 Then
            If Cursory > 3 Then
                Cursory = 3
            End If

            If Cursory < 1 Then
                Cursory = 1
            End If

            ' The custom row holds one cell, so column 1 is forced when Cursory reaches 3.
            If Cursory = 3 Then
                Cursorx = 1
            End If

            ' Row 2 of this layout has four swatches, so columns from 4 up collapse to 4.
            If Cursory = 2 And Cursorx >= 4 Then
                Cursorx = 4
            End If

            ' Swatch rows use the same y = Cursory*38 + 75 mapping as the largest palette: row 1
            ' gives 113 and row 2 gives 151.
            If Cursory < 3 Then
                CursorPosy = Cursory * 38 + 75
            End If

            ' The custom row uses offset 227 so that 3*38 + 227 = 341. This is the same pixel y as
            ' the custom row in the largest palette, matching the shared custom swatch at y 345.
            If Cursory = 3 Then
                CursorPosy = Cursory * 38 + 227
            End If

            CursorPosx = Cursorx * 38 + 75
        End If
        ' Cursor limits for the third layout. Row 3 is the custom cell except for MenuIDs 10, 32
        ' and 54, which are held to two rows further down.
        If MenuID = 8 Or MenuID = 10 Or MenuID = 18 Or MenuID = 30 Or MenuID = 32 Or MenuID = 40 Or MenuID = 52 Or MenuID = 54 Then
            If Cursory > 3 Then
                Cursory = 3
            End If

            If Cursory < 1 Then
                Cursory = 1
            End If

            ' Reaching the custom row forces column 1, since it has one cell. For MenuIDs 10, 32
            ' and 54 this happens before Cursory is pulled back to 2. A press down from row 2
            ' therefore lands on (1,2).
            If Cursory = 3 Then
                Cursorx = 1
            End If

            ' Row 2 has five swatches, so Cursorx is capped at 5 there.
            If Cursory = 2 And Cursorx >= 5 Then
                Cursorx = 5
            End If

            ' No custom row for these three IDs, so the cursor stays within the two swatch rows.
            If MenuID = 10 Or MenuID = 32 Or MenuID = 54 Then
                If Cursory > 2 Then
                    Cursory = 2
                End If
            End If

            ' y = Cursory*38 + 75 for the swatch rows, matching rows drawn at 117 and 155.
            If Cursory < 3 Then
                CursorPosy = Cursory * 38 + 75
            End If

            ' 3*38 + 227 = 341, the shared pixel y of the custom row.
            If Cursory = 3 Then
                CursorPosy = Cursory * 38 + 227
            End If

            CursorPosx = Cursorx * 38 + 75
        End If
        ' Cursor limits for the fourth layout. Row 3 is the custom cell except for MenuIDs 11, 33
        ' and 55.
        If MenuID = 9 Or MenuID = 11 Or MenuID = 19 Or MenuID = 31 Or MenuID = 33 Or MenuID = 41 Or MenuID = 53 Or MenuID = 55 Then
            If Cursory > 3 Then
                Cursory = 3
            End If

            If Cursory < 1 Then
                Cursory = 1
            End If

            ' Column 1 is forced on the custom row; as in the third layout, this happens before
            ' the two-row cap for the IDs without one.
            If Cursory = 3 Then
                Cursorx = 1
            End If

            ' Row 2 has eight swatches, so Cursorx is capped at 8 there.
            If Cursory = 2 And Cursorx >= 8 Then
                Cursorx = 8
            End If

            ' No custom row for 11, 33 and 55.
            If MenuID = 11 Or MenuID = 33 Or MenuID = 55 Then
                If Cursory > 2 Then
                    Cursory = 2
                End If
            End If

            If Cursory < 3 Then
                CursorPosy = Cursory * 38 + 75
            End If

            ' Same custom-row mapping: 3*38 + 227 = 341.
            If Cursory = 3 Then
                CursorPosy = Cursory * 38 + 227
            End If

            CursorPosx = Cursorx * 38 + 75
        End If
        ' Cursor limits for the single-swatch layout (12, 34, 56). Only two positions exist: the
        ' swatch at row 1 and the custom cell at row 2.
        If MenuID = 12 Or MenuID = 34 Or MenuID = 56 Then
            If Cursory > 2 Then
                Cursory = 2
            End If

            If Cursory < 1 Then
                Cursory = 1
            End If

            ' Every position in this layout is in column 1, so Cursorx is reset on each call. Left
            ' and right presses therefore have no lasting effect, even after the wrap step moved
            ' it.
            Cursorx = 1

            ' Row 1 gives 1*38 + 75 = 113, matching the single swatch at y 117.
            If Cursory < 2 Then
                CursorPosy = Cursory * 38 + 75
            End If

            ' With only two rows, the custom cell needs offset 265: 2*38 + 265 = 341, the same
            ' pixel y as the custom row in every other layout.
            If Cursory = 2 Then
                CursorPosy = Cursory * 38 + 265
            End If

            CursorPosx = Cursorx * 38 + 75
        End If
        ' Cursor limits for the other single-swatch layout. Row 2 is the custom cell except for
        ' MenuIDs 15, 37 and 59.
        If MenuID = 13 Or MenuID = 15 Or MenuID = 20 Or MenuID = 35 Or MenuID = 37 Or MenuID = 42 Or MenuID = 57 Or MenuID = 59 Then
            If Cursory > 2 Then
                Cursory = 2
            End If

            If Cursory < 1 Then
                Cursory = 1
            End If

            ' Only column 1 exists in either row, so Cursorx is fixed here as well.
            Cursorx = 1

            ' No custom row for these three IDs, so the cursor never leaves the one swatch.
            If MenuID = 15 Or MenuID = 37 Or MenuID = 59 Then
                If Cursory > 1 Then
                    Cursory = 1
                End If
            End If

            If Cursory < 2 Then
                CursorPosy = Cursory * 38 + 75
            End If

            ' 2*38 + 265 = 341, the shared custom-row y.
            If Cursory = 2 Then
                CursorPosy = Cursory * 38 + 265
            End If

            CursorPosx = Cursorx * 38 + 75
        End If
        ' Cursor limits for the four-swatch layout. Row 2 is the custom cell except for MenuIDs
        ' 16, 38 and 60.
        If MenuID = 14 Or MenuID = 16 Or MenuID = 21 Or MenuID = 36 Or MenuID = 38 Or MenuID = 43 Or MenuID = 58 Or MenuID = 60 Then
            If Cursory > 2 Then
                Cursory = 2
            End If

            If Cursory < 1 Then
                Cursory = 1
            End If

            ' The custom row forces column 1. For 16, 38 and 60 this runs before Cursory is
            ' lowered back to 1, so a press down lands on (1,1).
            If Cursory = 2 Then
                Cursorx = 1
            End If

            ' Row 1 has four swatches, so Cursorx is capped at 4.
            If Cursory = 1 And Cursorx >= 4 Then
                Cursorx = 4
            End If

            ' No custom row for these three IDs.
            If MenuID = 16 Or MenuID = 38 Or MenuID = 60 Then
                If Cursory > 1 Then
                    Cursory = 1
                End If
            End If

            If Cursory < 2 Then
                CursorPosy = Cursory * 38 + 75
            End If

            ' 2*38 + 265 = 341, the same custom-row y as elsewhere.
            If Cursory = 2 Then
                CursorPosy = Cursory * 38 + 265
            End If

            CursorPosx = Cursorx * 38 + 75
        End If


        ' Maps the cursor cell to SelectedColor for the largest palette. Each line is a separate
        ' If, and at most one matches the current (Cursorx, Cursory). If none matches,
        ' SelectedColor keeps its previous value. On the custom row (Cursory 6) no line matches,
        ' so SelectedColor still holds the last swatch value. The order of cells here must match
        ' the swatches drawn above.
        If MenuID = 5 Or MenuID = 6 Or MenuID = 17 Or (MenuID >= 22 And MenuID <= 28) Or MenuID = 39 Or (MenuID >= 44 And MenuID <= 50) Or MenuID = 61 Or MenuID = 62 Then
            If Cursorx = 1 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicBlack
            ' Where no named VehicleColor member is used, the paint is given as a raw numeric
            ' index and assigned directly.
            If Cursorx = 2 And Cursory = 1 Then SelectedColor = 147
            If Cursorx = 3 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicGraphiteBlack
            If Cursorx = 4 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicAnthraciteGray
            If Cursorx = 5 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicBlackSteal
            If Cursorx = 6 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicDarkSilver
            If Cursorx = 7 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicSilver
            If Cursorx = 8 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicBlueSilver
            If Cursorx = 9 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicSteelGray
            If Cursorx = 10 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicShadowSilver
            If Cursorx = 11 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicStoneSilver
            If Cursorx = 12 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicMidnightSilver
            If Cursorx = 13 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicGunMetal
            If Cursorx = 14 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicRed
            If Cursorx = 15 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicTorinoRed
            If Cursorx = 16 And Cursory = 1 Then SelectedColor = VehicleColor.MetallicFormulaRed

            ' Column 17 exists on row 1, unlike row 5, so this cell is reachable after the wrap
            ' step.
            If Cursorx = 17 And Cursory = 1 Then SelectedColor = 150

            If Cursorx = 1 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicBlazeRed
            If Cursorx = 2 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicGracefulRed
            If Cursorx = 3 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicGarnetRed
            If Cursorx = 4 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicDesertRed
            If Cursorx = 5 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicCabernetRed
            If Cursorx = 6 And Cursory = 2 Then SelectedColor = 143
            If Cursorx = 7 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicCandyRed
            If Cursorx = 8 And Cursory = 2 Then SelectedColor = 135
            If Cursorx = 9 And Cursory = 2 Then SelectedColor = 137
            If Cursorx = 10 And Cursory = 2 Then SelectedColor = 136
            If Cursorx = 11 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicSunriseOrange
            If Cursorx = 12 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicOrange
            If Cursorx = 13 And Cursory = 2 Then SelectedColor = 138
            ' This cell depends on MenuID. For 5, 27 and 49 it selects MetallicStrawBeige; for
            ' every other MenuID in this group it selects MetallicClassicGold.
            If Cursorx = 14 And Cursory = 2 Then
                If MenuID = 5 Or MenuID = 27 Or MenuID = 49 Then SelectedColor = VehicleColor.MetallicStrawBeige Else SelectedColor = VehicleColor.MetallicClassicGold
            End If
            If Cursorx = 15 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicBronze
            If Cursorx = 16 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicTaxiYellow
            If Cursorx = 17 And Cursory = 2 Then SelectedColor = VehicleColor.MetallicRaceYellow

            If Cursorx = 1 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicYellowBird
            If Cursorx = 2 And Cursory = 3 Then SelectedColor = 139
            If Cursorx = 3 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicDarkGreen
            If Cursorx = 4 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicRacingGreen
            If Cursorx = 5 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicSeaGreen
            If Cursorx = 6 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicOliveGreen
            If Cursorx = 7 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicGreen
            If Cursorx = 8 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicGasolineBlueGreen
            If Cursorx = 9 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicLime
            If Cursorx = 10 And Cursory = 3 Then SelectedColor = 144
            If Cursorx = 11 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicSecuricorGreen
            If Cursorx = 12 And Cursory = 3 Then SelectedColor = 141
            If Cursorx = 13 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicMidnightBlue
            If Cursorx = 14 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicDarkBlue
            If Cursorx = 15 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicSaxonyBlue
            If Cursorx = 16 And Cursory = 3 Then SelectedColor = VehicleColor.MetallicBlue
            If Cursorx = 17 And Cursory = 3 Then SelectedColor = 140

            ' Row 4 is full width, so cells (1,4) to (17,4) are all reachable.
            If Cursorx = 1 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicMarinerBlue
            If Cursorx = 2 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicHarborBlue
            If Cursorx = 3 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicDiamondBlue
            If Cursorx = 4 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicSurfBlue
            If Cursorx = 5 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicNauticalBlue
            If Cursorx = 6 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicUltraBlue
            If Cursorx = 7 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicBrightBlue
            If Cursorx = 8 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicBrightBlue2
            If Cursorx = 9 And Cursory = 4 Then SelectedColor = VehicleColor.PoliceCarBlue
            If Cursorx = 10 And Cursory = 4 Then SelectedColor = 157
            If Cursorx = 11 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicChocoBrown
            If Cursorx = 12 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicBistonBrown
            If Cursorx = 13 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicDarkIvory
            If Cursorx = 14 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicPuebloBeige
            If Cursorx = 15 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicGoldenBrown
            If Cursorx = 16 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicDarkBeechwood
            If Cursorx = 17 And Cursory = 4 Then SelectedColor = VehicleColor.MetallicChocoOrange

            ' Row 5 lists cells 1 to 16 only, matching the 16 drawn swatches and the cap of
            ' Cursorx at 16 on this row.
            If Cursorx = 1 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicLightBrown
            If Cursorx = 2 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicMossBrown
            If Cursorx = 3 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicBeechwood
            If Cursorx = 4 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicStrawBeige
            If Cursorx = 5 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicBeachSand
            If Cursorx = 6 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicSunBleechedSand
            If Cursorx = 7 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicPurpleBlue
            If Cursorx = 8 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicSpinnakerBlue
            ' Another MenuID-dependent cell. For 5, 27 and 49 it selects index 142; otherwise it
            ' selects index 146. That changes both the base paint and the pearlescent pairing
            ' chosen below.
            If Cursorx = 9 And Cursory = 5 Then
                If MenuID = 5 Or MenuID = 27 Or MenuID = 49 Then SelectedColor = 142 Else SelectedColor = 146
            End If
            If Cursorx = 10 And Cursory = 5 Then SelectedColor = 145
            If Cursorx = 11 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicCream
            If Cursorx = 12 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicWhite
            If Cursorx = 13 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicFrostWhite
            If Cursorx = 14 And Cursory = 5 Then SelectedColor = 134
            If Cursorx = 15 And Cursory = 5 Then SelectedColor = 156
            If Cursorx = 16 And Cursory = 5 Then SelectedColor = VehicleColor.MetallicChampagne
        End If
        ' Cell-to-paint table for the matte layout. The cells cover 17 in row 1 and 4 in row 2.
        ' Row 3 (custom) has no entry, so SelectedColor is left as it was there.
        If MenuID = 7 Or MenuID = 29 Or MenuID = 51 Then
            If Cursorx = 1 And Cursory = 1 Then SelectedColor = VehicleColor.MatteBlack
            If Cursorx = 2 And Cursory = 1 Then SelectedColor = VehicleColor.MatteGray
            If Cursorx = 3 And Cursory = 1 Then SelectedColor = VehicleColor.MatteLightGray
            If Cursorx = 4 And Cursory = 1 Then SelectedColor = 131
            If Cursorx = 5 And Cursory = 1 Then SelectedColor = VehicleColor.MatteBlue
            If Cursorx = 6 And Cursory = 1 Then SelectedColor = VehicleColor.MatteDarkBlue
            If Cursorx = 7 And Cursory = 1 Then SelectedColor = VehicleColor.MatteMidnightBlue
            If Cursorx = 8 And Cursory = 1 Then SelectedColor = 149
            If Cursorx = 9 And Cursory = 1 Then SelectedColor = 148
            If Cursorx = 10 And Cursory = 1 Then SelectedColor = VehicleColor.MatteRed
            If Cursorx = 11 And Cursory = 1 Then SelectedColor = VehicleColor.MatteDarkRed
            If Cursorx = 12 And Cursory = 1 Then SelectedColor = VehicleColor.MatteOrange
            If Cursorx = 13 And Cursory = 1 Then SelectedColor = VehicleColor.MatteYellow
            If Cursorx = 14 And Cursory = 1 Then SelectedColor = VehicleColor.MatteLimeGreen
            If Cursorx = 15 And Cursory = 1 Then SelectedColor = VehicleColor.MatteGreen

            If Cursorx = 16 And Cursory = 1 Then SelectedColor = 151

            If Cursorx = 17 And Cursory = 1 Then SelectedColor = 155

            ' Row 2 entries stop at column 4, matching the cursor cap for this layout.
            If Cursorx = 1 And Cursory = 2 Then SelectedColor = 152
            If Cursorx = 2 And Cursory = 2 Then SelectedColor = VehicleColor.MatteBrown
            If Cursorx = 3 And Cursory = 2 Then SelectedColor = 153
            If Cursorx = 4 And Cursory = 2 Then SelectedColor = 154
        End If
        ' Cell-to-paint table for the third layout: 17 cells in row 1 and 5 in row 2, matching the
        ' drawn swatches and the cap of Cursorx at 5.
        If MenuID = 8 Or MenuID = 10 Or MenuID = 18 Or MenuID = 30 Or MenuID = 32 Or MenuID = 40 Or MenuID = 52 Or MenuID = 54 Then
            If Cursorx = 1 And Cursory = 1 Then SelectedColor = VehicleColor.UtilBlack
            If Cursorx = 2 And Cursory = 1 Then SelectedColor = VehicleColor.UtilBlackPoly
            If Cursorx = 3 And Cursory = 1 Then SelectedColor = VehicleColor.UtilDarksilver
            If Cursorx = 4 And Cursory = 1 Then SelectedColor = VehicleColor.UtilSilver
            If Cursorx = 5 And Cursory = 1 Then SelectedColor = VehicleColor.UtilGunMetal
            If Cursorx = 6 And Cursory = 1 Then SelectedColor = VehicleColor.UtilShadowSilver
            If Cursorx = 7 And Cursory = 1 Then SelectedColor = VehicleColor.UtilRed
            If Cursorx = 8 And Cursory = 1 Then SelectedColor = VehicleColor.UtilBrightRed
            If Cursorx = 9 And Cursory = 1 Then SelectedColor = VehicleColor.UtilGarnetRed
            If Cursorx = 10 And Cursory = 1 Then SelectedColor = VehicleColor.UtilDarkGreen
            If Cursorx = 11 And Cursory = 1 Then SelectedColor = VehicleColor.UtilGreen
            If Cursorx = 12 And Cursory = 1 Then SelectedColor = VehicleColor.UtilDarkBlue
            If Cursorx = 13 And Cursory = 1 Then SelectedColor = VehicleColor.UtilMidnightBlue
            If Cursorx = 14 And Cursory = 1 Then SelectedColor = VehicleColor.UtilBlue
            If Cursorx = 15 And Cursory = 1 Then SelectedColor = VehicleColor.UtilSeaFoamBlue
            If Cursorx = 16 And Cursory = 1 Then SelectedColor = VehicleColor.UtilLightningBlue
            If Cursorx = 17 And Cursory = 1 Then SelectedColor = VehicleColor.UtilMauiBluePoly

            If Cursorx = 1 And Cursory = 2 Then SelectedColor = VehicleColor.UtilBrightBlue
            If Cursorx = 2 And Cursory = 2 Then SelectedColor = VehicleColor.UtilBrown
            If Cursorx = 3 And Cursory = 2 Then SelectedColor = VehicleColor.UtilMediumBrown
            If Cursorx = 4 And Cursory = 2 Then SelectedColor = VehicleColor.UtilLightBrown
            If Cursorx = 5 And Cursory = 2 Then SelectedColor = VehicleColor.UtilOffWhite
        End If
        ' Cell-to-paint table for the fourth layout: 17 cells in row 1 and 8 in row 2.
        If MenuID = 9 Or MenuID = 11 Or MenuID = 19 Or MenuID = 31 Or MenuID = 33 Or MenuID = 41 Or MenuID = 53 Or MenuID = 55 Then
            If Cursorx = 1 And Cursory = 1 Then SelectedColor = VehicleColor.WornBlack
            If Cursorx = 2 And Cursory = 1 Then SelectedColor = VehicleColor.WornGraphite
            If Cursorx = 3 And Cursory = 1 Then SelectedColor = VehicleColor.WornSilverGray
            If Cursorx = 4 And Cursory = 1 Then SelectedColor = VehicleColor.WornSilver
            If Cursorx = 5 And Cursory = 1 Then SelectedColor = VehicleColor.WornBlueSilver
            If Cursorx = 6 And Cursory = 1 Then SelectedColor = VehicleColor.WornShadowSilver
            If Cursorx = 7 And Cursory = 1 Then SelectedColor = VehicleColor.WornRed
            If Cursorx = 8 And Cursory = 1 Then SelectedColor = VehicleColor.WornGoldenRed
            If Cursorx = 9 And Cursory = 1 Then SelectedColor = VehicleColor.WornDarkRed
            If Cursorx = 10 And Cursory = 1 Then SelectedColor = VehicleColor.WornDarkGreen
            If Cursorx = 11 And Cursory = 1 Then SelectedColor = VehicleColor.WornGreen
            If Cursorx = 12 And Cursory = 1 Then SelectedColor = 133
            If Cursorx = 13 And Cursory = 1 Then SelectedColor = VehicleColor.WornSeaWash
            If Cursorx = 14 And Cursory = 1 Then SelectedColor = VehicleColor.WornDarkBlue
            If Cursorx = 15 And Cursory = 1 Then SelectedColor = VehicleColor.WornLightBlue
            If Cursorx = 16 And Cursory = 1 Then SelectedColor = VehicleColor.WornHoneyBeige
            If Cursorx = 17 And Cursory = 1 Then SelectedColor = VehicleColor.WornBrown

            If Cursorx = 1 And Cursory = 2 Then SelectedColor = VehicleColor.WornDarkBrown
            If Cursorx = 2 And Cursory = 2 Then SelectedColor = VehicleColor.WornStrawBeige
            If Cursorx = 3 And Cursory = 2 Then SelectedColor = VehicleColor.WornOrange
            If Cursorx = 4 And Cursory = 2 Then SelectedColor = VehicleColor.WornLightOrange
            If Cursorx = 5 And Cursory = 2 Then SelectedColor = 130
            If Cursorx = 6 And Cursory = 2 Then SelectedColor = VehicleColor.WornTaxiYellow
            If Cursorx = 7 And Cursory = 2 Then SelectedColor = VehicleColor.WornOffWhite
            If Cursorx = 8 And Cursory = 2 Then SelectedColor = 132
        End If
        ' Chrome layout: only cell (1,1) sets SelectedColor. The custom cell at row 2 leaves it
        ' unchanged.
        If MenuID = 12 Or MenuID = 34 Or MenuID = 56 Then
            If Cursorx = 1 And Cursory = 1 Then SelectedColor = VehicleColor.Chrome
        End If
        ' Single-swatch layout: cell (1,1) selects numeric index 158.
        If MenuID = 13 Or MenuID = 15 Or MenuID = 20 Or MenuID = 35 Or MenuID = 37 Or MenuID = 42 Or MenuID = 57 Or MenuID = 59 Then
            If Cursorx = 1 And Cursory = 1 Then SelectedColor = 158
        End If
        ' Four-swatch layout: three named brushed finishes, then numeric index 159, in the order
        ' the swatches are drawn.
        If MenuID = 14 Or MenuID = 16 Or MenuID = 21 Or MenuID = 36 Or MenuID = 38 Or MenuID = 43 Or MenuID = 58 Or MenuID = 60 Then
            If Cursorx = 1 And Cursory = 1 Then SelectedColor = VehicleColor.BrushedSteel
            If Cursorx = 2 And Cursory = 1 Then SelectedColor = VehicleColor.BrushedBlackSteel
            If Cursorx = 3 And Cursory = 1 Then SelectedColor = VehicleColor.BrushedAluminium
            If Cursorx = 4 And Cursory = 1 Then SelectedColor = 159
        End If

        ' Derives SelectedColorp, the companion paint written to PearlescentColor by MenuIDs 6,
        ' 10, 11, 15, 16, 28, 32, 33, 37 and 38. These Ifs only read SelectedColor, so entries
        ' never chain into each other. Example: SelectedColor 146 gives SelectedColorp 145; the
        ' later line for 145 does not fire, because SelectedColor is still 146. A SelectedColor
        ' with no line here, such as any matte or Chrome value, leaves SelectedColorp at whatever
        ' it held before.
        If SelectedColor = VehicleColor.MetallicBlack Then SelectedColorp = VehicleColor.MetallicGunMetal
        If SelectedColor = 147 Then SelectedColorp = VehicleColor.MetallicSilver
        If SelectedColor = VehicleColor.MetallicGraphiteBlack Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.MetallicAnthraciteGray Then SelectedColorp = VehicleColor.MetallicBlackSteal
        If SelectedColor = VehicleColor.MetallicBlackSteal Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.MetallicDarkSilver Then SelectedColorp = VehicleColor.MetallicSteelGray
        If SelectedColor = VehicleColor.MetallicSilver Then SelectedColorp = VehicleColor.MetallicWhite
        If SelectedColor = VehicleColor.MetallicBlueSilver Then SelectedColorp = VehicleColor.MetallicWhite
        If SelectedColor = VehicleColor.MetallicSteelGray Then SelectedColorp = VehicleColor.MetallicSilver
        If SelectedColor = VehicleColor.MetallicShadowSilver Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.MetallicStoneSilver Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.MetallicMidnightSilver Then SelectedColorp = VehicleColor.MetallicShadowSilver
        If SelectedColor = VehicleColor.MetallicGunMetal Then SelectedColorp = VehicleColor.MetallicShadowSilver
        If SelectedColor = VehicleColor.MetallicRed Then SelectedColorp = VehicleColor.MetallicSunriseOrange
        If SelectedColor = VehicleColor.MetallicTorinoRed Then SelectedColorp = VehicleColor.WornShadowSilver
        If SelectedColor = VehicleColor.MetallicFormulaRed Then SelectedColorp = VehicleColor.MetallicTorinoRed
        If SelectedColor = 150 Then SelectedColorp = VehicleColor.MatteYellow
        If SelectedColor = VehicleColor.MetallicBlazeRed Then SelectedColorp = VehicleColor.MetallicSunriseOrange
        If SelectedColor = VehicleColor.MetallicGracefulRed Then SelectedColorp = VehicleColor.MetallicRed
        If SelectedColor = VehicleColor.MetallicGarnetRed Then SelectedColorp = VehicleColor.WornBlueSilver
        If SelectedColor = VehicleColor.MetallicDesertRed Then SelectedColorp = VehicleColor.WornGoldenRed
        If SelectedColor = VehicleColor.MetallicCabernetRed Then SelectedColorp = VehicleColor.WornGoldenRed
        If SelectedColor = 143 Then SelectedColorp = VehicleColor.MetallicGracefulRed
        If SelectedColor = VehicleColor.MetallicCandyRed Then SelectedColorp = VehicleColor.WornBlueSilver
        ' Several entries map a paint to itself, so the pearlescent slot then gets the same value
        ' as the base.
        If SelectedColor = 135 Then SelectedColorp = 135
        If SelectedColor = 137 Then SelectedColorp = VehicleColor.MetallicDarkSilver
        If SelectedColor = 136 Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.MetallicSunriseOrange Then SelectedColorp = VehicleColor.WornShadowSilver
        If SelectedColor = VehicleColor.MetallicOrange Then SelectedColorp = VehicleColor.MetallicClassicGold
        If SelectedColor = 138 Then SelectedColorp = VehicleColor.MetallicRaceYellow
        If SelectedColor = VehicleColor.MetallicClassicGold Then SelectedColorp = VehicleColor.MetallicSunBleechedSand
        If SelectedColor = VehicleColor.MetallicBronze Then SelectedColorp = VehicleColor.MetallicBeechwood
        If SelectedColor = VehicleColor.MetallicTaxiYellow Then SelectedColorp = VehicleColor.MetallicTaxiYellow
        If SelectedColor = VehicleColor.MetallicRaceYellow Then SelectedColorp = VehicleColor.MetallicTaxiYellow
        If SelectedColor = VehicleColor.MetallicYellowBird Then SelectedColorp = VehicleColor.MetallicYellowBird
        If SelectedColor = VehicleColor.MetallicDarkGreen Then SelectedColorp = VehicleColor.MetallicOliveGreen
        If SelectedColor = VehicleColor.MetallicRacingGreen Then SelectedColorp = VehicleColor.MetallicGreen
        If SelectedColor = VehicleColor.MetallicSeaGreen Then SelectedColorp = VehicleColor.MetallicHarborBlue
        If SelectedColor = VehicleColor.MetallicOliveGreen Then SelectedColorp = VehicleColor.WornGreen
        If SelectedColor = VehicleColor.MetallicGreen Then SelectedColorp = VehicleColor.WornGreen
        If SelectedColor = VehicleColor.MetallicGasolineBlueGreen Then SelectedColorp = VehicleColor.WornSeaWash
        If SelectedColor = VehicleColor.MetallicLime Then SelectedColorp = VehicleColor.MetallicLime
        If SelectedColor = 141 Then SelectedColorp = VehicleColor.MetallicUltraBlue
        If SelectedColor = VehicleColor.MetallicMidnightBlue Then SelectedColorp = VehicleColor.MetallicSaxonyBlue
        If SelectedColor = VehicleColor.MetallicDarkBlue Then SelectedColorp = VehicleColor.MetallicSurfBlue
        If SelectedColor = VehicleColor.MetallicSaxonyBlue Then SelectedColorp = VehicleColor.WornLightBlue
        If SelectedColor = VehicleColor.MetallicBlue Then SelectedColorp = VehicleColor.MetallicSurfBlue
        If SelectedColor = VehicleColor.MetallicMarinerBlue Then SelectedColorp = VehicleColor.WornLightBlue
        If SelectedColor = VehicleColor.MetallicHarborBlue Then SelectedColorp = VehicleColor.WornSeaWash
        If SelectedColor = VehicleColor.MetallicDiamondBlue Then SelectedColorp = VehicleColor.MetallicDiamondBlue
        If SelectedColor = VehicleColor.MetallicSurfBlue Then SelectedColorp = VehicleColor.MetallicSurfBlue
        If SelectedColor = VehicleColor.MetallicNauticalBlue Then SelectedColorp = VehicleColor.MetallicBrightBlue2
        If SelectedColor = VehicleColor.MetallicUltraBlue Then SelectedColorp = VehicleColor.MetallicUltraBlue
        If SelectedColor = VehicleColor.MetallicBrightBlue Then SelectedColorp = VehicleColor.MetallicBrightBlue
        If SelectedColor = VehicleColor.MetallicBrightBlue2 Then SelectedColorp = VehicleColor.MetallicBrightBlue2
        If SelectedColor = VehicleColor.MetallicChocoBrown Then SelectedColorp = VehicleColor.MetallicDarkIvory
        If SelectedColor = VehicleColor.MetallicBistonBrown Then SelectedColorp = VehicleColor.MetallicDarkIvory
        If SelectedColor = VehicleColor.MetallicDarkIvory Then SelectedColorp = VehicleColor.MetallicGoldenBrown
        If SelectedColor = VehicleColor.MetallicPuebloBeige Then SelectedColorp = VehicleColor.MetallicChocoOrange
        If SelectedColor = VehicleColor.MetallicGoldenBrown Then SelectedColorp = VehicleColor.MetallicLightBrown
        If SelectedColor = VehicleColor.MetallicDarkBeechwood Then SelectedColorp = VehicleColor.MetallicChocoOrange
        If SelectedColor = VehicleColor.MetallicChocoOrange Then SelectedColorp = VehicleColor.MetallicChocoOrange
        If SelectedColor = VehicleColor.MetallicLightBrown Then SelectedColorp = VehicleColor.MetallicDarkIvory
        If SelectedColor = VehicleColor.MetallicMossBrown Then SelectedColorp = VehicleColor.MetallicMossBrown
        If SelectedColor = VehicleColor.MetallicBeechwood Then SelectedColorp = VehicleColor.MetallicBeachSand
        If SelectedColor = VehicleColor.MetallicStrawBeige Then SelectedColorp = VehicleColor.MetallicSunBleechedSand
        If SelectedColor = VehicleColor.MetallicBeachSand Then SelectedColorp = VehicleColor.MetallicBeachSand
        If SelectedColor = VehicleColor.MetallicSunBleechedSand Then SelectedColorp = VehicleColor.MetallicSunBleechedSand
        If SelectedColor = VehicleColor.MetallicPurpleBlue Then SelectedColorp = 145
        If SelectedColor = VehicleColor.MetallicSpinnakerBlue Then SelectedColorp = VehicleColor.MetallicBlue
        If SelectedColor = 146 Then SelectedColorp = 145
        If SelectedColor = 145 Then SelectedColorp = VehicleColor.MetallicBrightBlue2
        If SelectedColor = VehicleColor.MetallicCream Then SelectedColorp = VehicleColor.MetallicCream
        If SelectedColor = VehicleColor.MetallicWhite Then SelectedColorp = VehicleColor.MetallicBlack
        If SelectedColor = VehicleColor.MetallicFrostWhite Then SelectedColorp = VehicleColor.MetallicBlack
        If SelectedColor = 139 Then SelectedColorp = VehicleColor.MetallicLime
        If SelectedColor = 144 Then SelectedColorp = VehicleColor.MetallicOliveGreen
        If SelectedColor = VehicleColor.MetallicSecuricorGreen Then SelectedColorp = 139
        If SelectedColor = 140 Then SelectedColorp = 157
        If SelectedColor = VehicleColor.PoliceCarBlue Then SelectedColorp = 157
        If SelectedColor = 157 Then SelectedColorp = VehicleColor.MetallicWhite
        If SelectedColor = 134 Then SelectedColorp = VehicleColor.MetallicBlack
        If SelectedColor = 156 Then SelectedColorp = VehicleColor.MetallicSilver
        If SelectedColor = VehicleColor.MetallicChampagne Then SelectedColorp = VehicleColor.MetallicSilver
        If SelectedColor = VehicleColor.UtilBlack Then SelectedColorp = VehicleColor.MetallicGunMetal
        If SelectedColor = VehicleColor.UtilBlackPoly Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.UtilDarksilver Then SelectedColorp = VehicleColor.MetallicShadowSilver
        If SelectedColor = VehicleColor.UtilSilver Then SelectedColorp = VehicleColor.MetallicAnthraciteGray
        If SelectedColor = VehicleColor.UtilGunMetal Then SelectedColorp = VehicleColor.MetallicShadowSilver
        If SelectedColor = VehicleColor.UtilShadowSilver Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.UtilRed Then SelectedColorp = VehicleColor.MetallicSunriseOrange
        If SelectedColor = VehicleColor.UtilBrightRed Then SelectedColorp = VehicleColor.WornShadowSilver
        If SelectedColor = VehicleColor.UtilGarnetRed Then SelectedColorp = VehicleColor.WornBlueSilver
        If SelectedColor = VehicleColor.UtilDarkGreen Then SelectedColorp = VehicleColor.MetallicOliveGreen
        If SelectedColor = VehicleColor.UtilGreen Then SelectedColorp = VehicleColor.WornGreen
        If SelectedColor = VehicleColor.UtilDarkBlue Then SelectedColorp = VehicleColor.MetallicSurfBlue
        If SelectedColor = VehicleColor.UtilMidnightBlue Then SelectedColorp = VehicleColor.MetallicBlue
        If SelectedColor = VehicleColor.UtilBlue Then SelectedColorp = VehicleColor.WornLightBlue
        If SelectedColor = VehicleColor.UtilSeaFoamBlue Then SelectedColorp = VehicleColor.WornLightBlue
        If SelectedColor = VehicleColor.UtilLightningBlue Then SelectedColorp = VehicleColor.MetallicSurfBlue
        If SelectedColor = VehicleColor.UtilMauiBluePoly Then SelectedColorp = VehicleColor.MetallicUltraBlue
        If SelectedColor = VehicleColor.UtilBrightBlue Then SelectedColorp = VehicleColor.MetallicBlue
        If SelectedColor = VehicleColor.UtilBrown Then SelectedColorp = VehicleColor.MetallicGoldenBrown
        If SelectedColor = VehicleColor.UtilMediumBrown Then SelectedColorp = VehicleColor.MetallicDarkIvory
        If SelectedColor = VehicleColor.UtilLightBrown Then SelectedColorp = VehicleColor.MetallicSunBleechedSand

        ' The util off-white pairs with MetallicBlack, like MetallicWhite and MetallicFrostWhite
        ' above.
        If SelectedColor = VehicleColor.UtilOffWhite Then SelectedColorp = VehicleColor.MetallicBlack

        If SelectedColor = VehicleColor.WornBlack Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.WornGraphite Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.WornSilverGray Then SelectedColorp = 132
        If SelectedColor = VehicleColor.WornSilver Then SelectedColorp = 132
        If SelectedColor = VehicleColor.WornBlueSilver Then SelectedColorp = 132
        If SelectedColor = VehicleColor.WornShadowSilver Then SelectedColorp = VehicleColor.MetallicBlueSilver
        If SelectedColor = VehicleColor.WornRed Then SelectedColorp = VehicleColor.MetallicOrange
        If SelectedColor = VehicleColor.WornGoldenRed Then SelectedColorp = 138
        If SelectedColor = VehicleColor.WornDarkRed Then SelectedColorp = VehicleColor.WornGoldenRed
        If SelectedColor = VehicleColor.WornDarkGreen Then SelectedColorp = VehicleColor.MetallicGreen
        If SelectedColor = VehicleColor.WornGreen Then SelectedColorp = VehicleColor.MetallicLime
        If SelectedColor = 133 Then SelectedColorp = VehicleColor.MetallicSunBleechedSand
        If SelectedColor = VehicleColor.WornSeaWash Then SelectedColorp = VehicleColor.MetallicBrightBlue2
        If SelectedColor = VehicleColor.WornDarkBlue Then SelectedColorp = VehicleColor.MetallicUltraBlue
        If SelectedColor = VehicleColor.WornLightBlue Then SelectedColorp = 157
        If SelectedColor = VehicleColor.WornHoneyBeige Then SelectedColorp = VehicleColor.MetallicSunBleechedSand
        If SelectedColor = VehicleColor.WornBrown Then SelectedColorp = VehicleColor.MetallicChocoOrange
        If SelectedColor = VehicleColor.WornDarkBrown Then SelectedColorp = VehicleColor.MetallicDarkBeechwood
        If SelectedColor = VehicleColor.WornStrawBeige Then SelectedColorp = VehicleColor.MetallicSunBleechedSand
        If SelectedColor = VehicleColor.WornOrange Then SelectedColorp = VehicleColor.MetallicYellowBird
        If SelectedColor = VehicleColor.WornLightOrange Then SelectedColorp = VehicleColor.MetallicTaxiYellow
        If SelectedColor = 130 Then SelectedColorp = VehicleColor.MetallicTaxiYellow
        If SelectedColor = VehicleColor.WornTaxiYellow Then SelectedColorp = VehicleColor.MetallicRaceYellow
        If SelectedColor = VehicleColor.WornOffWhite Then SelectedColorp = 134
        If SelectedColor = 132 Then SelectedColorp = 134
        If SelectedColor = VehicleColor.BrushedSteel Then SelectedColorp = VehicleColor.UtilSilver
        If SelectedColor = VehicleColor.BrushedBlackSteel Then SelectedColorp = VehicleColor.MetallicDarkSilver
        If SelectedColor = VehicleColor.BrushedAluminium Then SelectedColorp = VehicleColor.MetallicBlueSilver
        ' Both numeric indices 158 and 159 pair with numeric index 160, which appears in no
        ' palette here.
        If SelectedColor = 158 Then SelectedColorp = 160
        If SelectedColor = 159 Then SelectedColorp = 160

        ' Writes the highlighted cell to CurrentVehicle on every call, whether or not Select was
        ' pressed. Each MenuID touches its own subset of color slots. On the largest palette, rows
        ' 1 to 5 apply SelectedColor and row 6 applies PaintColorCustom.
        If MenuID = 5 Or MenuID = 6 Or MenuID = 17 Or (MenuID >= 22 And MenuID <= 28) Or MenuID = 39 Or (MenuID >= 44 And MenuID <= 50) Or MenuID = 61 Or MenuID = 62 Then
            ' Standard swatch rows. Before assigning a standard paint, the custom colors of the
            ' slots being set are cleared. Otherwise a custom RGB set while the cursor was on the
            ' custom row would stay set on the vehicle alongside the standard paint.
            If Cursory <> 6 Then
                ' MenuID 5 sets primary and secondary to the same paint and forces the pearlescent
                ' to Chrome.
                If MenuID = 5 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                ' MenuID 27 changes only the primary slot, clearing only the primary custom color,
                ' and resets the pearlescent to Chrome. Secondary is left as it is.
                If MenuID = 27 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                ' MenuID 49 changes only the secondary slot and leaves the pearlescent alone.
                If MenuID = 49 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                ' MenuID 6 sets both slots and uses the derived SelectedColorp for the pearlescent
                ' instead of Chrome. This is where the pairing table above takes effect.
                If MenuID = 6 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                ' MenuID 28 is the primary-only version of MenuID 6: primary plus the derived
                ' pearlescent.
                If MenuID = 28 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                ' MenuID 50 writes the secondary slot only. Unlike 6 and 28, it never uses
                ' SelectedColorp.
                If MenuID = 50 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                ' MenuID 17 applies the same writes as MenuID 5. The two differ only in what
                ' Select does next.
                If MenuID = 17 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                ' MenuID 39 applies the same writes as MenuID 27, and likewise differs only in the
                ' Select transition.
                If MenuID = 39 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                ' MenuIDs 22 to 26 and 44 to 48 write only the pearlescent slot, leaving base
                ' paints and custom colors untouched. Select moves from 17 to 21 and from 39 to 43
                ' into these IDs.
                If (MenuID >= 22 And MenuID <= 26) Or (MenuID >= 44 And MenuID <= 48) Then
                    CurrentVehicle.PearlescentColor = SelectedColor
                End If
                ' MenuID 61 targets the trim color, using the same largest palette.
                If MenuID = 61 Then
                    CurrentVehicle.TrimColor = SelectedColor
                End If
                ' MenuID 62 targets the rim color with the same palette.
                If MenuID = 62 Then
                    CurrentVehicle.RimColor = SelectedColor
                End If
            End If

            ' Custom row of the largest palette. The base slot is set to MetallicShadowSilver,
            ' then the custom RGB is written from PaintColorCustom. The pearlescent is Chrome for
            ' 5, 17, 27 and 39, and untouched for the secondary-only MenuID 49.
            If Cursory = 6 Then
                If MenuID = 5 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.MetallicShadowSilver
                    CurrentVehicle.SecondaryColor = VehicleColor.MetallicShadowSilver
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 27 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.MetallicShadowSilver
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 49 Then
                    CurrentVehicle.SecondaryColor = VehicleColor.MetallicShadowSilver
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                End If
                If MenuID = 17 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.MetallicShadowSilver
                    CurrentVehicle.SecondaryColor = VehicleColor.MetallicShadowSilver
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 39 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.MetallicShadowSilver
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
            End If
        End If

        ' Live application for the matte layout. Rows 1 and 2 apply SelectedColor and row 3
        ' applies the custom color, using the same primary, secondary or both split by MenuID as
        ' the largest palette.
        If MenuID = 7 Or MenuID = 29 Or MenuID = 51 Then
            If Cursory <> 3 Then
                If MenuID = 7 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 29 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 51 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
            End If
            ' Custom row of the matte layout: the base slot is set to MatteBlack before
            ' PaintColorCustom is written.
            If Cursory = 3 Then
                If MenuID = 7 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.MatteBlack
                    CurrentVehicle.SecondaryColor = VehicleColor.MatteBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 29 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.MatteBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 51 Then
                    CurrentVehicle.SecondaryColor = VehicleColor.MatteBlack
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                End If
            End If
        End If

        ' Live application for the third layout. MenuIDs 10, 32 and 54 are the variants that pair
        ' the base with SelectedColorp, or for 54 set secondary only, and have no custom row.
        If MenuID = 8 Or MenuID = 10 Or MenuID = 18 Or MenuID = 30 Or MenuID = 32 Or MenuID = 40 Or MenuID = 52 Or MenuID = 54 Then
            If Cursory <> 3 Then
                If MenuID = 8 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 30 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 52 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                ' MenuID 10 sets both slots and a derived pearlescent, like MenuID 6 does for the
                ' largest palette.
                If MenuID = 10 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                If MenuID = 32 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                If MenuID = 54 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                If MenuID = 18 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 40 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
            End If

            ' Custom row of the third layout: the base becomes UtilBlack before the custom RGB is
            ' written. Only IDs with a custom row can reach Cursory 3, so 10, 32 and 54 never hit
            ' this branch.
            If Cursory = 3 Then
                If MenuID = 8 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.UtilBlack
                    CurrentVehicle.SecondaryColor = VehicleColor.UtilBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 30 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.UtilBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 52 Then
                    CurrentVehicle.SecondaryColor = VehicleColor.UtilBlack
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                End If
                If MenuID = 18 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.UtilBlack
                    CurrentVehicle.SecondaryColor = VehicleColor.UtilBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 40 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.UtilBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
            End If
        End If

        ' Live application for the fourth layout, with the same MenuID split: 9, 19 and 31 write
        ' with Chrome pearlescent, 11 and 33 write with the derived pearlescent, and 53 and 55
        ' write secondary only.
        If MenuID = 9 Or MenuID = 11 Or MenuID = 19 Or MenuID = 31 Or MenuID = 33 Or MenuID = 41 Or MenuID = 53 Or MenuID = 55 Then
            If Cursory <> 3 Then
                If MenuID = 9 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 31 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 53 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                If MenuID = 11 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                If MenuID = 33 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                If MenuID = 55 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                If MenuID = 19 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 41 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
            End If


            ' Custom row of the fourth layout: the base becomes WornBlack before the custom RGB is
            ' written.
            If Cursory = 3 Then
                If MenuID = 9 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.WornBlack
                    CurrentVehicle.SecondaryColor = VehicleColor.WornBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 31 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.WornBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 53 Then
                    CurrentVehicle.SecondaryColor = VehicleColor.WornBlack
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                End If
                If MenuID = 19 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.WornBlack
                    CurrentVehicle.SecondaryColor = VehicleColor.WornBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 41 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.WornBlack
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
            End If
        End If

        ' Live application for the chrome layout. Row 1 applies SelectedColor and row 2 applies
        ' the custom color.
        If MenuID = 12 Or MenuID = 34 Or MenuID = 56 Then
            If Cursory <> 2 Then
                If MenuID = 12 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 34 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 56 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
            End If
            ' The custom row here uses Chrome as the base paint for the slots being set, and also
            ' sets the pearlescent to Chrome for 12 and 34.
            If Cursory = 2 Then
                If MenuID = 12 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.Chrome
                    CurrentVehicle.SecondaryColor = VehicleColor.Chrome
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 34 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.Chrome
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 56 Then
                    CurrentVehicle.SecondaryColor = VehicleColor.Chrome
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                End If
            End If
        End If

        ' Live application for the index-158 layout. 15 and 37 use the derived pearlescent (160
        ' for this paint) and 59 writes secondary only.
        If MenuID = 13 Or MenuID = 15 Or MenuID = 20 Or MenuID = 35 Or MenuID = 37 Or MenuID = 42 Or MenuID = 57 Or MenuID = 59 Then
            If Cursory <> 2 Then
                If MenuID = 13 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 35 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 57 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                If MenuID = 15 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                If MenuID = 37 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                If MenuID = 59 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                If MenuID = 20 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 42 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If

            End If

            ' The custom row's base is numeric index 158 itself, then PaintColorCustom is written
            ' on top.
            If Cursory = 2 Then
                If MenuID = 13 Then
                    CurrentVehicle.PrimaryColor = 158
                    CurrentVehicle.SecondaryColor = 158
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 35 Then
                    CurrentVehicle.PrimaryColor = 158
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 57 Then
                    CurrentVehicle.SecondaryColor = 158
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                End If
                If MenuID = 20 Then
                    CurrentVehicle.PrimaryColor = 158
                    CurrentVehicle.SecondaryColor = 158
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 42 Then
                    CurrentVehicle.PrimaryColor = 158
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
            End If
        End If


        ' Live application for the four-swatch layout, with the same primary, secondary and
        ' pearlescent split as the other layouts.
        If MenuID = 14 Or MenuID = 16 Or MenuID = 21 Or MenuID = 36 Or MenuID = 38 Or MenuID = 43 Or MenuID = 58 Or MenuID = 60 Then
            If Cursory <> 2 Then
                If MenuID = 14 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 36 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 58 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                If MenuID = 16 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                If MenuID = 38 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = SelectedColorp
                End If
                If MenuID = 60 Then
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.SecondaryColor = SelectedColor
                End If
                If MenuID = 21 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.ClearCustomSecondaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.SecondaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 43 Then
                    CurrentVehicle.ClearCustomPrimaryColor()
                    CurrentVehicle.PrimaryColor = SelectedColor
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
            End If

            ' The custom row's base is BrushedSteel before PaintColorCustom is written.
            If Cursory = 2 Then
                If MenuID = 14 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.BrushedSteel
                    CurrentVehicle.SecondaryColor = VehicleColor.BrushedSteel
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 36 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.BrushedSteel
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 58 Then
                    CurrentVehicle.SecondaryColor = VehicleColor.BrushedSteel
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                End If
                If MenuID = 21 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.BrushedSteel
                    CurrentVehicle.SecondaryColor = VehicleColor.BrushedSteel
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.CustomSecondaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
                If MenuID = 43 Then
                    CurrentVehicle.PrimaryColor = VehicleColor.BrushedSteel
                    CurrentVehicle.CustomPrimaryColor = PaintColorCustom
                    CurrentVehicle.PearlescentColor = VehicleColor.Chrome
                End If
            End If
        End If

        ' Select handling. It runs after the live application above, so the vehicle already shows
        ' the highlighted cell when SetColors is called. Several blocks can change MenuID, and
        ' each later block tests the updated value. The target IDs are chosen so that no block
        ' matches a value set by an earlier one in the same call.
        If SelectJustPressed Then
            ' MenuIDs with no custom row, plus the pearlescent, trim and rim pickers: Select only
            ' calls SetColors and stays on the same MenuID. Because this check comes first, a
            ' MenuID set to 22 to 26 or 44 to 48 later in this call does not reach SetColors a
            ' second time.
            If MenuID = 6 Or MenuID = 10 Or MenuID = 11 Or MenuID = 15 Or MenuID = 16 Or (MenuID >= 22 And MenuID <= 26) Or MenuID = 28 Or MenuID = 32 Or MenuID = 33 Or MenuID = 37 Or MenuID = 38 Or (MenuID >= 44 And MenuID <= 48) Or MenuID = 50 Or MenuID = 54 Or MenuID = 55 Or MenuID = 59 Or MenuID = 60 Or MenuID = 61 Or MenuID = 62 Then
                SetColors()
            End If

            ' Largest-palette MenuIDs that have a custom row. On rows 1 to 5, Select calls
            ' SetColors. MenuIDs 17 and 39 then move on to the pearlescent pickers 22 and 44, and
            ' 5, 27 and 49 stay where they are.
            If MenuID = 5 Or MenuID = 17 Or MenuID = 27 Or MenuID = 39 Or MenuID = 49 Then
                If Cursory <> 6 Then
                    SetColors()
                    ' Example: 17 becomes 22 and the cursor is reset to (1,1). On the next call,
                    ' MenuID 22 writes only the pearlescent, starting from the first swatch.
                    If MenuID = 17 Then
                        MenuID = 22
                        Cursorx = 1
                        Cursory = 1
                    End If

                    If MenuID = 39 Then
                        MenuID = 44
                        Cursorx = 1
                        Cursory = 1
                    End If
                Else
                    ' On the custom row, Select leaves this palette for another menu instead of
                    ' calling SetColors. The targets are 5 to 63, 17 to 70, 27 to 75, 39 to 82 and
                    ' 49 to 87. Each target lies outside every range tested here, so no later
                    ' block in this call reacts to it.
                    If MenuID = 5 Then
                        MenuID = 63
                    End If

                    If MenuID = 17 Then
                        MenuID = 70
                    End If
                    If MenuID = 27 Then
                        MenuID = 75
                    End If
                    If MenuID = 39 Then
                        MenuID = 82
                    End If
                    If MenuID = 49 Then
                        MenuID = 87
                    End If

                    ' The cursor is reset so the next menu starts at its first cell. Cursorx and
                    ' Cursory are shared by all these menus.
                    Cursorx = 1
                    Cursory = 1
                End If
            End If

            ' Matte layout: rows 1 and 2 call SetColors and stay. The custom row moves 7 to 64, 29
            ' to 76 and 51 to 88.
            If MenuID = 7 Or MenuID = 29 Or MenuID = 51 Then
                If Cursory <> 3 Then
                    SetColors()
                Else
                    If MenuID = 7 Then
                        MenuID = 64
                    End If

                    If MenuID = 29 Then
                        MenuID = 76
                    End If

                    If MenuID = 51 Then
                        MenuID = 88
                    End If

                    Cursorx = 1
                    Cursory = 1
                End If
            End If

            ' Third layout, excluding 10, 32 and 54, which were already handled by the first
            ' Select check. 18 and 40 go on to pearlescent pickers 23 and 45. From the custom row
            ' the targets are 8 to 65, 30 to 77, 52 to 89, 18 to 71 and 40 to 83.
            If MenuID = 8 Or MenuID = 18 Or MenuID = 30 Or MenuID = 40 Or MenuID = 52 Then
                If Cursory <> 3 Then
                    SetColors()
                    If MenuID = 18 Then
                        MenuID = 23
                        Cursorx = 1
                        Cursory = 1
                    End If

                    If MenuID = 40 Then
                        MenuID = 45
                        Cursorx = 1
                        Cursory = 1
                    End If
                Else
                    If MenuID = 8 Then
                        MenuID = 65
                    End If

                    If MenuID = 30 Then
                        MenuID = 77
                    End If
                    If MenuID = 52 Then
                        MenuID = 89
                    End If

                    If MenuID = 18 Then
                        MenuID = 71
                    End If
                    If MenuID = 40 Then
                        MenuID = 83
                    End If

                    Cursorx = 1
                    Cursory = 1
                End If
            End If

            ' Fourth layout, excluding 11, 33 and 55. 19 and 41 go on to pickers 24 and 46. From
            ' the custom row the targets are 9 to 66, 31 to 78, 53 to 90, 19 to 72 and 41 to 84.
            If MenuID = 9 Or MenuID = 19 Or MenuID = 31 Or MenuID = 41 Or MenuID = 53 Then
                If Cursory <> 3 Then
                    SetColors()
                    If MenuID = 19 Then
                        MenuID = 24
                        Cursorx = 1
                        Cursory = 1
                    End If

                    If MenuID = 41 Then
                        MenuID = 46
                        Cursorx = 1
                        Cursory = 1
                    End If
                Else
                    If MenuID = 9 Then
                        MenuID = 66
                    End If

                    If MenuID = 31 Then
                        MenuID = 78
                    End If
                    If MenuID = 53 Then
                        MenuID = 90
                    End If

                    If MenuID = 19 Then
                        MenuID = 72
                    End If
                    If MenuID = 41 Then
                        MenuID = 84
                    End If

                    Cursorx = 1
                    Cursory = 1
                End If
            End If

            ' Chrome layout: row 1 calls SetColors. The custom row moves 12 to 67, 34 to 79 and 56
            ' to 91.
            If MenuID = 12 Or MenuID = 34 Or MenuID = 56 Then
                If Cursory <> 2 Then
                    SetColors()
                Else
                    If MenuID = 12 Then
                        MenuID = 67
                    End If

                    If MenuID = 34 Then
                        MenuID = 79
                    End If
                    If MenuID = 56 Then
                        MenuID = 91
                    End If

                    Cursorx = 1
                    Cursory = 1
                End If
            End If

            ' Index-158 layout, excluding 15, 37 and 59. 20 and 42 go on to pickers 25 and 47.
            ' From the custom row the targets are 13 to 68, 35 to 80, 57 to 92, 20 to 73 and 42 to
            ' 85.
            If MenuID = 13 Or MenuID = 35 Or MenuID = 57 Or MenuID = 20 Or MenuID = 42 Then
                If Cursory <> 2 Then
                    SetColors()
                    If MenuID = 20 Then
                        MenuID = 25
                        Cursorx = 1
                        Cursory = 1
                    End If

                    If MenuID = 42 Then
                        MenuID = 47
                        Cursorx = 1
                        Cursory = 1
                    End If
                Else
                    If MenuID = 13 Then
                        MenuID = 68
                    End If

                    If MenuID = 35 Then
                        MenuID = 80
                    End If
                    If MenuID = 57 Then
                        MenuID = 92
                    End If

                    If MenuID = 20 Then
                        MenuID = 73
                    End If
                    If MenuID = 42 Then
                        MenuID = 85
                    End If

                    Cursorx = 1
                    Cursory = 1
                End If
            End If

            ' Four-swatch layout, excluding 16, 38 and 60. 21 and 43 go on to pickers 26 and 48.
            ' From the custom row the targets are 14 to 69, 36 to 81, 58 to 93, 21 to 74 and 43 to
            ' 86.
            If MenuID = 14 Or MenuID = 36 Or MenuID = 58 Or MenuID = 21 Or MenuID = 43 Then
                If Cursory <> 2 Then
                    SetColors()
                    If MenuID = 21 Then
                        MenuID = 26
                        Cursorx = 1
                        Cursory = 1
                    End If

                    If MenuID = 43 Then
                        MenuID = 48
                        Cursorx = 1
                        Cursory = 1
                    End If
                Else
                    If MenuID = 14 Then
                        MenuID = 69
                    End If

                    If MenuID = 36 Then
                        MenuID = 81
                    End If

                    If MenuID = 58 Then
                        MenuID = 93
                    End If

                    If MenuID = 21 Then
                        MenuID = 74
                    End If
                    If MenuID = 43 Then
                        MenuID = 86
                    End If

                    Cursorx = 1
                    Cursory = 1
                End If
            End If

        End If

        ' Back handling: ReturnColors is called and MenuID moves up one level. The range checks
        ' run in this order, and each tests the MenuID left by the one before.
        If BackJustPressed Then
            ' Trim and rim pickers return to MenuID 1. The value 1 matches none of the later
            ' ranges, so nothing else fires.
            If MenuID = 61 Or MenuID = 62 Then
                ReturnColors()
                MenuID = 1
            End If

            ' MenuIDs 5 to 21 return to MenuID 2.
            If MenuID >= 5 And MenuID <= 21 Then
                ReturnColors()
                MenuID = 2
            End If

            ' MenuIDs 27 to 43 return to MenuID 3.
            If MenuID >= 27 And MenuID <= 43 Then
                ReturnColors()
                MenuID = 3
            End If

            ' MenuIDs 49 to 60 return to MenuID 4. This range stops at 60, so 61 and 62, handled
            ' above, are not caught here.
            If MenuID >= 49 And MenuID <= 60 Then
                ReturnColors()
                MenuID = 4
            End If

            ' Pearlescent pickers step back 5 to the base-paint menu that led to them. Example: 22
            ' becomes 17 and 48 becomes 43. This check runs last on purpose. If it ran before the
            ' 5-to-21 or 27-to-43 checks, the result would be caught there and sent straight to
            ' MenuID 2 or 3 in the same call.
            If (MenuID >= 22 And MenuID <= 26) Or (MenuID >= 44 And MenuID <= 48) Then
                ReturnColors()
                MenuID = MenuID - 5
            End If

            ' The cursor is reset on every Back press, even when MenuID matched none of the
            ' ranges, so the menu that is entered starts at its first cell.
            Cursorx = 1
            Cursory = 1
        End If
    End Sub

End Class
