Imports GTA
Imports GTA.Math
Imports GTA.Native

Partial Public Class PaintJobs
    Inherits Script

    ''' <summary>
    ''' Reads the SETTINGS section into the shop's fields. A bad number in any numeric entry throws,
    ''' which stops the load there: every later field keeps its old value and settingsloaded is not
    ''' set. Switches keep their previous value when their text is not recognised, while each key
    ''' binding is always overwritten, with a default when its text is unknown.
    ''' </summary>
    Public Sub LoadSettings()
        ' The one variable is reassigned from GetValue before each use, so its starting empty text
        ' is never parsed or compared, and each block sees only the entry it has just read.
        Dim value As String = ""

        ' Only the exact texts "True" and "False" change a switch. Anything else, including an
        ' absent entry, leaves the field at whatever it held before this call.
        value = Settings.GetValue("SETTINGS", "USEPHONEKEYSINSTEAD")
        ' Under the default Option Compare Binary the test is exact and case-sensitive, so "true",
        ' "TRUE" or " True" with a leading space leave UsePhoneKeys as it was. A Nothing result
        ' compares equal to empty text in VB, matches neither branch, and also leaves the field
        ' alone.
        If (value = "True") Then UsePhoneKeys = True
        If (value = "False") Then UsePhoneKeys = False

        ' RequiresMoney, and OpenMenuEverywhere below, follow the same two-text rule, so "1" or
        ' "yes" is not read as True.
        value = Settings.GetValue("SETTINGS", "REQUIRESMONEY")
        If (value = "True") Then RequiresMoney = True
        If (value = "False") Then RequiresMoney = False

        ' All four switches are read before the first numeric parse, so they take effect even when
        ' SOUNDTYPE, VOLUME or a coordinate later throws and the load stops.
        value = Settings.GetValue("SETTINGS", "OPENMENUEVERYWHERE")
        If (value = "True") Then OpenMenuEverywhere = True
        If (value = "False") Then OpenMenuEverywhere = False

        ' SOUNDTYPE and VOLUME below are parsed even when this switch is False, so a bad number in
        ' either still stops the load.
        value = Settings.GetValue("SETTINGS", "PAINTINGSOUND")
        If (value = "True") Then PaintingSound = True
        If (value = "False") Then PaintingSound = False
        ' If GetValue yields Nothing, CInt gives 0 instead of throwing, so SoundType becomes 0.
        ' CInt also reads a &H prefix as hexadecimal, so "&H10" gives 16. Text beyond the Integer
        ' range, such as "3000000000", throws OverflowException inside CInt before CShort is
        ' reached.
        value = Settings.GetValue("SETTINGS", "SOUNDTYPE")
        ' CInt accepts any numeric text and rounds half to even, so "2.5" gives 2 and "3.5" gives
        ' 4. CShort then throws OverflowException for results outside -32768 to 32767. Empty or
        ' non-numeric text throws InvalidCastException.
        SoundType = CShort(CInt(value))
        ' Convert.ToSingle accepts exponents and the culture's group separator, so under a
        ' period-decimal culture "1e2" gives 100 and "1,000" gives 1000. No range is applied here:
        ' "-5" stores -5 and "250" stores 250. A parsed value beyond the Integer range makes CInt
        ' throw OverflowException, which stops the load like any other bad number.
        value = Settings.GetValue("SETTINGS", "VOLUME")
        ' Parsed with the current culture, then rounded half to even, so "62.5" gives 62 and
        ' "63.5" gives 64. Under a culture whose decimal mark is a comma, "1.5" reads as 15
        ' because the period is taken as a group separator. A Nothing value gives 0, while empty
        ' or non-numeric text throws FormatException.
        Volume = CInt(Convert.ToSingle(value))

        ' Only X and Y are stored for each custom location. The same culture rules as VOLUME
        ' apply, so coordinates written with a period decimal mark change meaning on comma-decimal
        ' systems, and an empty entry throws.
        value = Settings.GetValue("SETTINGS", "CUSTOMLOCATION1X")
        ' A Single keeps about seven significant digits, so a coordinate written as "-1234.56789"
        ' is stored as about -1234.568, and finer digits in the file are lost.
        CustomLocation1X = Convert.ToSingle(value)
        ' X is assigned before Y is parsed, so a bad Y entry leaves this location with the new X
        ' and its earlier Y, and the load stops before locations 2 and 3.
        value = Settings.GetValue("SETTINGS", "CUSTOMLOCATION1Y")
        CustomLocation1Y = Convert.ToSingle(value)

        ' Location 2 is read only after both entries of location 1 have parsed, so a failure in
        ' location 1 leaves this location and location 3 entirely unchanged.
        value = Settings.GetValue("SETTINGS", "CUSTOMLOCATION2X")
        CustomLocation2X = Convert.ToSingle(value)
        value = Settings.GetValue("SETTINGS", "CUSTOMLOCATION2Y")
        CustomLocation2Y = Convert.ToSingle(value)

        ' Location 3 is the last numeric read, and none of the steps after its two conversions
        ' converts a number.
        value = Settings.GetValue("SETTINGS", "CUSTOMLOCATION3X")
        CustomLocation3X = Convert.ToSingle(value)
        value = Settings.GetValue("SETTINGS", "CUSTOMLOCATION3Y")
        CustomLocation3Y = Convert.ToSingle(value)

        ' None of the seven Select Case blocks can throw. A Nothing value compares as empty text
        ' in VB, matches no listed name and takes Case Else, so every binding gets a key once
        ' execution reaches this point.
        value = Settings.GetValue("SETTINGS", "KEYOPEN")
        ' The seven key blocks below accept the same names: A to Z, F1 to F12, 0 to 9, NumPad0 to
        ' NumPad9, Enter, Return and Back. Each block is its own copy, so a name added to one is
        ' unknown to the others until it is added there too.
        Select Case value
            ' Names are matched as whole texts and, under the default Option Compare Binary, with
            ' case, so "a" or "f1" fall through to Case Else and letters must be written in
            ' capitals. For KEYOPEN, "e" still ends up on E, but only through the default.
            Case "A" : KeyOpen = Keys.A
            Case "B" : KeyOpen = Keys.B
            Case "C" : KeyOpen = Keys.C
            Case "D" : KeyOpen = Keys.D
            Case "E" : KeyOpen = Keys.E
            Case "F" : KeyOpen = Keys.F
            Case "G" : KeyOpen = Keys.G
            Case "H" : KeyOpen = Keys.H
            Case "I" : KeyOpen = Keys.I
            Case "J" : KeyOpen = Keys.J
            Case "K" : KeyOpen = Keys.K
            Case "L" : KeyOpen = Keys.L
            Case "M" : KeyOpen = Keys.M
            Case "N" : KeyOpen = Keys.N
            Case "O" : KeyOpen = Keys.O
            Case "P" : KeyOpen = Keys.P
            Case "Q" : KeyOpen = Keys.Q
            Case "R" : KeyOpen = Keys.R
            Case "S" : KeyOpen = Keys.S
            Case "T" : KeyOpen = Keys.T
            Case "U" : KeyOpen = Keys.U
            Case "V" : KeyOpen = Keys.V
            Case "W" : KeyOpen = Keys.W
            Case "X" : KeyOpen = Keys.X
            Case "Y" : KeyOpen = Keys.Y
            Case "Z" : KeyOpen = Keys.Z
            ' Only F1 to F12 are listed. "F13" matches nothing and binds the default, since each
            ' Case compares the whole text and "F1" does not match "F10" or "F13".
            Case "F1" : KeyOpen = Keys.F1
            Case "F2" : KeyOpen = Keys.F2
            Case "F3" : KeyOpen = Keys.F3
            Case "F4" : KeyOpen = Keys.F4
            Case "F5" : KeyOpen = Keys.F5
            Case "F6" : KeyOpen = Keys.F6
            Case "F7" : KeyOpen = Keys.F7
            Case "F8" : KeyOpen = Keys.F8
            Case "F9" : KeyOpen = Keys.F9
            Case "F10" : KeyOpen = Keys.F10
            Case "F11" : KeyOpen = Keys.F11
            Case "F12" : KeyOpen = Keys.F12
            ' The plain digits bind the top-row number keys, and the keypad needs the NumPad
            ' spelling.
            Case "1" : KeyOpen = Keys.D1
            Case "2" : KeyOpen = Keys.D2
            Case "3" : KeyOpen = Keys.D3
            Case "4" : KeyOpen = Keys.D4
            Case "5" : KeyOpen = Keys.D5
            Case "6" : KeyOpen = Keys.D6
            Case "7" : KeyOpen = Keys.D7
            Case "8" : KeyOpen = Keys.D8
            Case "9" : KeyOpen = Keys.D9
            Case "0" : KeyOpen = Keys.D0
            Case "NumPad1" : KeyOpen = Keys.NumPad1
            Case "NumPad2" : KeyOpen = Keys.NumPad2
            Case "NumPad3" : KeyOpen = Keys.NumPad3
            Case "NumPad4" : KeyOpen = Keys.NumPad4
            Case "NumPad5" : KeyOpen = Keys.NumPad5
            Case "NumPad6" : KeyOpen = Keys.NumPad6
            Case "NumPad7" : KeyOpen = Keys.NumPad7
            Case "NumPad8" : KeyOpen = Keys.NumPad8
            Case "NumPad9" : KeyOpen = Keys.NumPad9
            ' The spelling needs capital N and P. "Numpad5" or "NUMPAD5" falls back to the default
            ' under the default binary comparison.
            Case "NumPad0" : KeyOpen = Keys.NumPad0
            ' Enter and Return are two spellings for the same key.
            Case "Enter" : KeyOpen = Keys.Return
            Case "Return" : KeyOpen = Keys.Return
            ' Keys outside this list, such as the arrows, Space, Escape, Tab or Shift written as
            ' "Up" or "Space", cannot be bound through the file and fall back to the default.
            Case "Back" : KeyOpen = Keys.Back
            ' Any other text, including an absent entry, binds E, so a misspelt name falls back to
            ' the default instead of failing the load.
            Case Else : KeyOpen = Keys.E
        End Select

        ' No check compares the seven bindings, so two actions can share a key. For example,
        ' KEYOPEN set to "NumPad8" and an absent KEYUP both resolve to NumPad8.
        value = Settings.GetValue("SETTINGS", "KEYUP")
        Select Case value
            Case "A" : KeyUps = Keys.A
            Case "B" : KeyUps = Keys.B
            Case "C" : KeyUps = Keys.C
            Case "D" : KeyUps = Keys.D
            Case "E" : KeyUps = Keys.E
            Case "F" : KeyUps = Keys.F
            Case "G" : KeyUps = Keys.G
            Case "H" : KeyUps = Keys.H
            Case "I" : KeyUps = Keys.I
            Case "J" : KeyUps = Keys.J
            Case "K" : KeyUps = Keys.K
            Case "L" : KeyUps = Keys.L
            Case "M" : KeyUps = Keys.M
            Case "N" : KeyUps = Keys.N
            Case "O" : KeyUps = Keys.O
            Case "P" : KeyUps = Keys.P
            Case "Q" : KeyUps = Keys.Q
            Case "R" : KeyUps = Keys.R
            Case "S" : KeyUps = Keys.S
            Case "T" : KeyUps = Keys.T
            Case "U" : KeyUps = Keys.U
            Case "V" : KeyUps = Keys.V
            Case "W" : KeyUps = Keys.W
            Case "X" : KeyUps = Keys.X
            Case "Y" : KeyUps = Keys.Y
            Case "Z" : KeyUps = Keys.Z
            Case "F1" : KeyUps = Keys.F1
            Case "F2" : KeyUps = Keys.F2
            Case "F3" : KeyUps = Keys.F3
            Case "F4" : KeyUps = Keys.F4
            Case "F5" : KeyUps = Keys.F5
            Case "F6" : KeyUps = Keys.F6
            Case "F7" : KeyUps = Keys.F7
            Case "F8" : KeyUps = Keys.F8
            Case "F9" : KeyUps = Keys.F9
            Case "F10" : KeyUps = Keys.F10
            Case "F11" : KeyUps = Keys.F11
            Case "F12" : KeyUps = Keys.F12
            Case "1" : KeyUps = Keys.D1
            Case "2" : KeyUps = Keys.D2
            Case "3" : KeyUps = Keys.D3
            Case "4" : KeyUps = Keys.D4
            Case "5" : KeyUps = Keys.D5
            Case "6" : KeyUps = Keys.D6
            Case "7" : KeyUps = Keys.D7
            Case "8" : KeyUps = Keys.D8
            Case "9" : KeyUps = Keys.D9
            Case "0" : KeyUps = Keys.D0
            Case "NumPad1" : KeyUps = Keys.NumPad1
            Case "NumPad2" : KeyUps = Keys.NumPad2
            Case "NumPad3" : KeyUps = Keys.NumPad3
            Case "NumPad4" : KeyUps = Keys.NumPad4
            Case "NumPad5" : KeyUps = Keys.NumPad5
            Case "NumPad6" : KeyUps = Keys.NumPad6
            Case "NumPad7" : KeyUps = Keys.NumPad7
            Case "NumPad8" : KeyUps = Keys.NumPad8
            Case "NumPad9" : KeyUps = Keys.NumPad9
            Case "NumPad0" : KeyUps = Keys.NumPad0
            Case "Enter" : KeyUps = Keys.Return
            Case "Return" : KeyUps = Keys.Return
            Case "Back" : KeyUps = Keys.Back
            ' Unknown or absent KEYUP text binds NumPad8.
            Case Else : KeyUps = Keys.NumPad8
        End Select

        ' The movement fallbacks sit on the keypad around NumPad5, the select default: 8 above, 2
        ' below, 4 to the left and 6 to the right, with NumPad0 for back. A keyboard without a
        ' keypad therefore needs explicit entries for all six.
        value = Settings.GetValue("SETTINGS", "KEYDOWN")
        Select Case value
            Case "A" : KeyDowns = Keys.A
            Case "B" : KeyDowns = Keys.B
            Case "C" : KeyDowns = Keys.C
            Case "D" : KeyDowns = Keys.D
            Case "E" : KeyDowns = Keys.E
            Case "F" : KeyDowns = Keys.F
            Case "G" : KeyDowns = Keys.G
            Case "H" : KeyDowns = Keys.H
            Case "I" : KeyDowns = Keys.I
            Case "J" : KeyDowns = Keys.J
            Case "K" : KeyDowns = Keys.K
            Case "L" : KeyDowns = Keys.L
            Case "M" : KeyDowns = Keys.M
            Case "N" : KeyDowns = Keys.N
            Case "O" : KeyDowns = Keys.O
            Case "P" : KeyDowns = Keys.P
            Case "Q" : KeyDowns = Keys.Q
            Case "R" : KeyDowns = Keys.R
            Case "S" : KeyDowns = Keys.S
            Case "T" : KeyDowns = Keys.T
            Case "U" : KeyDowns = Keys.U
            Case "V" : KeyDowns = Keys.V
            Case "W" : KeyDowns = Keys.W
            Case "X" : KeyDowns = Keys.X
            Case "Y" : KeyDowns = Keys.Y
            Case "Z" : KeyDowns = Keys.Z
            Case "F1" : KeyDowns = Keys.F1
            Case "F2" : KeyDowns = Keys.F2
            Case "F3" : KeyDowns = Keys.F3
            Case "F4" : KeyDowns = Keys.F4
            Case "F5" : KeyDowns = Keys.F5
            Case "F6" : KeyDowns = Keys.F6
            Case "F7" : KeyDowns = Keys.F7
            Case "F8" : KeyDowns = Keys.F8
            Case "F9" : KeyDowns = Keys.F9
            Case "F10" : KeyDowns = Keys.F10
            Case "F11" : KeyDowns = Keys.F11
            Case "F12" : KeyDowns = Keys.F12
            Case "1" : KeyDowns = Keys.D1
            Case "2" : KeyDowns = Keys.D2
            Case "3" : KeyDowns = Keys.D3
            Case "4" : KeyDowns = Keys.D4
            Case "5" : KeyDowns = Keys.D5
            Case "6" : KeyDowns = Keys.D6
            Case "7" : KeyDowns = Keys.D7
            Case "8" : KeyDowns = Keys.D8
            Case "9" : KeyDowns = Keys.D9
            Case "0" : KeyDowns = Keys.D0
            Case "NumPad1" : KeyDowns = Keys.NumPad1
            Case "NumPad2" : KeyDowns = Keys.NumPad2
            Case "NumPad3" : KeyDowns = Keys.NumPad3
            Case "NumPad4" : KeyDowns = Keys.NumPad4
            Case "NumPad5" : KeyDowns = Keys.NumPad5
            Case "NumPad6" : KeyDowns = Keys.NumPad6
            Case "NumPad7" : KeyDowns = Keys.NumPad7
            Case "NumPad8" : KeyDowns = Keys.NumPad8
            Case "NumPad9" : KeyDowns = Keys.NumPad9
            Case "NumPad0" : KeyDowns = Keys.NumPad0
            Case "Enter" : KeyDowns = Keys.Return
            Case "Return" : KeyDowns = Keys.Return
            Case "Back" : KeyDowns = Keys.Back
            ' Unknown or absent KEYDOWN text binds NumPad2.
            Case Else : KeyDowns = Keys.NumPad2
        End Select

        ' Each binding is overwritten on every call. After a reload with KEYLEFT removed from the
        ' file, the binding returns to NumPad4 instead of keeping the key it had.
        value = Settings.GetValue("SETTINGS", "KEYLEFT")
        Select Case value
            Case "A" : KeyLeft = Keys.A
            Case "B" : KeyLeft = Keys.B
            Case "C" : KeyLeft = Keys.C
            Case "D" : KeyLeft = Keys.D
            Case "E" : KeyLeft = Keys.E
            Case "F" : KeyLeft = Keys.F
            Case "G" : KeyLeft = Keys.G
            Case "H" : KeyLeft = Keys.H
            Case "I" : KeyLeft = Keys.I
            Case "J" : KeyLeft = Keys.J
            Case "K" : KeyLeft = Keys.K
            Case "L" : KeyLeft = Keys.L
            Case "M" : KeyLeft = Keys.M
            Case "N" : KeyLeft = Keys.N
            Case "O" : KeyLeft = Keys.O
            Case "P" : KeyLeft = Keys.P
            Case "Q" : KeyLeft = Keys.Q
            Case "R" : KeyLeft = Keys.R
            Case "S" : KeyLeft = Keys.S
            Case "T" : KeyLeft = Keys.T
            Case "U" : KeyLeft = Keys.U
            Case "V" : KeyLeft = Keys.V
            Case "W" : KeyLeft = Keys.W
            Case "X" : KeyLeft = Keys.X
            Case "Y" : KeyLeft = Keys.Y
            Case "Z" : KeyLeft = Keys.Z
            Case "F1" : KeyLeft = Keys.F1
            Case "F2" : KeyLeft = Keys.F2
            Case "F3" : KeyLeft = Keys.F3
            Case "F4" : KeyLeft = Keys.F4
            Case "F5" : KeyLeft = Keys.F5
            Case "F6" : KeyLeft = Keys.F6
            Case "F7" : KeyLeft = Keys.F7
            Case "F8" : KeyLeft = Keys.F8
            Case "F9" : KeyLeft = Keys.F9
            Case "F10" : KeyLeft = Keys.F10
            Case "F11" : KeyLeft = Keys.F11
            Case "F12" : KeyLeft = Keys.F12
            Case "1" : KeyLeft = Keys.D1
            Case "2" : KeyLeft = Keys.D2
            Case "3" : KeyLeft = Keys.D3
            Case "4" : KeyLeft = Keys.D4
            Case "5" : KeyLeft = Keys.D5
            Case "6" : KeyLeft = Keys.D6
            Case "7" : KeyLeft = Keys.D7
            Case "8" : KeyLeft = Keys.D8
            Case "9" : KeyLeft = Keys.D9
            Case "0" : KeyLeft = Keys.D0
            Case "NumPad1" : KeyLeft = Keys.NumPad1
            Case "NumPad2" : KeyLeft = Keys.NumPad2
            Case "NumPad3" : KeyLeft = Keys.NumPad3
            Case "NumPad4" : KeyLeft = Keys.NumPad4
            Case "NumPad5" : KeyLeft = Keys.NumPad5
            Case "NumPad6" : KeyLeft = Keys.NumPad6
            Case "NumPad7" : KeyLeft = Keys.NumPad7
            Case "NumPad8" : KeyLeft = Keys.NumPad8
            Case "NumPad9" : KeyLeft = Keys.NumPad9
            Case "NumPad0" : KeyLeft = Keys.NumPad0
            Case "Enter" : KeyLeft = Keys.Return
            Case "Return" : KeyLeft = Keys.Return
            Case "Back" : KeyLeft = Keys.Back
            ' Unknown or absent KEYLEFT text binds NumPad4.
            Case Else : KeyLeft = Keys.NumPad4
        End Select

        ' Here the digit "6" binds the top-row D6 key, not the keypad 6 of the default. Only
        ' "NumPad6" gives the same key as an absent entry.
        value = Settings.GetValue("SETTINGS", "KEYRIGHT")
        Select Case value
            Case "A" : KeyRight = Keys.A
            Case "B" : KeyRight = Keys.B
            Case "C" : KeyRight = Keys.C
            Case "D" : KeyRight = Keys.D
            Case "E" : KeyRight = Keys.E
            Case "F" : KeyRight = Keys.F
            Case "G" : KeyRight = Keys.G
            Case "H" : KeyRight = Keys.H
            Case "I" : KeyRight = Keys.I
            Case "J" : KeyRight = Keys.J
            Case "K" : KeyRight = Keys.K
            Case "L" : KeyRight = Keys.L
            Case "M" : KeyRight = Keys.M
            Case "N" : KeyRight = Keys.N
            Case "O" : KeyRight = Keys.O
            Case "P" : KeyRight = Keys.P
            Case "Q" : KeyRight = Keys.Q
            Case "R" : KeyRight = Keys.R
            Case "S" : KeyRight = Keys.S
            Case "T" : KeyRight = Keys.T
            Case "U" : KeyRight = Keys.U
            Case "V" : KeyRight = Keys.V
            Case "W" : KeyRight = Keys.W
            Case "X" : KeyRight = Keys.X
            Case "Y" : KeyRight = Keys.Y
            Case "Z" : KeyRight = Keys.Z
            Case "F1" : KeyRight = Keys.F1
            Case "F2" : KeyRight = Keys.F2
            Case "F3" : KeyRight = Keys.F3
            Case "F4" : KeyRight = Keys.F4
            Case "F5" : KeyRight = Keys.F5
            Case "F6" : KeyRight = Keys.F6
            Case "F7" : KeyRight = Keys.F7
            Case "F8" : KeyRight = Keys.F8
            Case "F9" : KeyRight = Keys.F9
            Case "F10" : KeyRight = Keys.F10
            Case "F11" : KeyRight = Keys.F11
            Case "F12" : KeyRight = Keys.F12
            Case "1" : KeyRight = Keys.D1
            Case "2" : KeyRight = Keys.D2
            Case "3" : KeyRight = Keys.D3
            Case "4" : KeyRight = Keys.D4
            Case "5" : KeyRight = Keys.D5
            Case "6" : KeyRight = Keys.D6
            Case "7" : KeyRight = Keys.D7
            Case "8" : KeyRight = Keys.D8
            Case "9" : KeyRight = Keys.D9
            Case "0" : KeyRight = Keys.D0
            Case "NumPad1" : KeyRight = Keys.NumPad1
            Case "NumPad2" : KeyRight = Keys.NumPad2
            Case "NumPad3" : KeyRight = Keys.NumPad3
            Case "NumPad4" : KeyRight = Keys.NumPad4
            Case "NumPad5" : KeyRight = Keys.NumPad5
            Case "NumPad6" : KeyRight = Keys.NumPad6
            Case "NumPad7" : KeyRight = Keys.NumPad7
            Case "NumPad8" : KeyRight = Keys.NumPad8
            Case "NumPad9" : KeyRight = Keys.NumPad9
            Case "NumPad0" : KeyRight = Keys.NumPad0
            Case "Enter" : KeyRight = Keys.Return
            Case "Return" : KeyRight = Keys.Return
            Case "Back" : KeyRight = Keys.Back
            ' Unknown or absent KEYRIGHT text binds NumPad6.
            Case Else : KeyRight = Keys.NumPad6
        End Select

        ' KEYSELECT set to "Enter" and KEYSELECT set to "Return" produce the same Keys.Return
        ' value, so the two spellings cannot be told apart later.
        value = Settings.GetValue("SETTINGS", "KEYSELECT")
        Select Case value
            Case "A" : KeySelect = Keys.A
            Case "B" : KeySelect = Keys.B
            Case "C" : KeySelect = Keys.C
            Case "D" : KeySelect = Keys.D
            Case "E" : KeySelect = Keys.E
            Case "F" : KeySelect = Keys.F
            Case "G" : KeySelect = Keys.G
            Case "H" : KeySelect = Keys.H
            Case "I" : KeySelect = Keys.I
            Case "J" : KeySelect = Keys.J
            Case "K" : KeySelect = Keys.K
            Case "L" : KeySelect = Keys.L
            Case "M" : KeySelect = Keys.M
            Case "N" : KeySelect = Keys.N
            Case "O" : KeySelect = Keys.O
            Case "P" : KeySelect = Keys.P
            Case "Q" : KeySelect = Keys.Q
            Case "R" : KeySelect = Keys.R
            Case "S" : KeySelect = Keys.S
            Case "T" : KeySelect = Keys.T
            Case "U" : KeySelect = Keys.U
            Case "V" : KeySelect = Keys.V
            Case "W" : KeySelect = Keys.W
            Case "X" : KeySelect = Keys.X
            Case "Y" : KeySelect = Keys.Y
            Case "Z" : KeySelect = Keys.Z
            Case "F1" : KeySelect = Keys.F1
            Case "F2" : KeySelect = Keys.F2
            Case "F3" : KeySelect = Keys.F3
            Case "F4" : KeySelect = Keys.F4
            Case "F5" : KeySelect = Keys.F5
            Case "F6" : KeySelect = Keys.F6
            Case "F7" : KeySelect = Keys.F7
            Case "F8" : KeySelect = Keys.F8
            Case "F9" : KeySelect = Keys.F9
            Case "F10" : KeySelect = Keys.F10
            Case "F11" : KeySelect = Keys.F11
            Case "F12" : KeySelect = Keys.F12
            Case "1" : KeySelect = Keys.D1
            Case "2" : KeySelect = Keys.D2
            Case "3" : KeySelect = Keys.D3
            Case "4" : KeySelect = Keys.D4
            Case "5" : KeySelect = Keys.D5
            Case "6" : KeySelect = Keys.D6
            Case "7" : KeySelect = Keys.D7
            Case "8" : KeySelect = Keys.D8
            Case "9" : KeySelect = Keys.D9
            Case "0" : KeySelect = Keys.D0
            Case "NumPad1" : KeySelect = Keys.NumPad1
            Case "NumPad2" : KeySelect = Keys.NumPad2
            Case "NumPad3" : KeySelect = Keys.NumPad3
            Case "NumPad4" : KeySelect = Keys.NumPad4
            Case "NumPad5" : KeySelect = Keys.NumPad5
            Case "NumPad6" : KeySelect = Keys.NumPad6
            Case "NumPad7" : KeySelect = Keys.NumPad7
            Case "NumPad8" : KeySelect = Keys.NumPad8
            Case "NumPad9" : KeySelect = Keys.NumPad9
            Case "NumPad0" : KeySelect = Keys.NumPad0
            Case "Enter" : KeySelect = Keys.Return
            Case "Return" : KeySelect = Keys.Return
            Case "Back" : KeySelect = Keys.Back
            ' Unknown or absent KEYSELECT text binds NumPad5.
            Case Else : KeySelect = Keys.NumPad5
        End Select

        ' KEYBACK "Back" binds the Backspace key, while the default is NumPad0. Writing "0" would
        ' instead bind the top-row D0 key.
        value = Settings.GetValue("SETTINGS", "KEYBACK")
        Select Case value
            Case "A" : KeyBack = Keys.A
            Case "B" : KeyBack = Keys.B
            Case "C" : KeyBack = Keys.C
            Case "D" : KeyBack = Keys.D
            Case "E" : KeyBack = Keys.E
            Case "F" : KeyBack = Keys.F
            Case "G" : KeyBack = Keys.G
            Case "H" : KeyBack = Keys.H
            Case "I" : KeyBack = Keys.I
            Case "J" : KeyBack = Keys.J
            Case "K" : KeyBack = Keys.K
            Case "L" : KeyBack = Keys.L
            Case "M" : KeyBack = Keys.M
            Case "N" : KeyBack = Keys.N
            Case "O" : KeyBack = Keys.O
            Case "P" : KeyBack = Keys.P
            Case "Q" : KeyBack = Keys.Q
            Case "R" : KeyBack = Keys.R
            Case "S" : KeyBack = Keys.S
            Case "T" : KeyBack = Keys.T
            Case "U" : KeyBack = Keys.U
            Case "V" : KeyBack = Keys.V
            Case "W" : KeyBack = Keys.W
            Case "X" : KeyBack = Keys.X
            Case "Y" : KeyBack = Keys.Y
            Case "Z" : KeyBack = Keys.Z
            Case "F1" : KeyBack = Keys.F1
            Case "F2" : KeyBack = Keys.F2
            Case "F3" : KeyBack = Keys.F3
            Case "F4" : KeyBack = Keys.F4
            Case "F5" : KeyBack = Keys.F5
            Case "F6" : KeyBack = Keys.F6
            Case "F7" : KeyBack = Keys.F7
            Case "F8" : KeyBack = Keys.F8
            Case "F9" : KeyBack = Keys.F9
            Case "F10" : KeyBack = Keys.F10
            Case "F11" : KeyBack = Keys.F11
            Case "F12" : KeyBack = Keys.F12
            Case "1" : KeyBack = Keys.D1
            Case "2" : KeyBack = Keys.D2
            Case "3" : KeyBack = Keys.D3
            Case "4" : KeyBack = Keys.D4
            Case "5" : KeyBack = Keys.D5
            Case "6" : KeyBack = Keys.D6
            Case "7" : KeyBack = Keys.D7
            Case "8" : KeyBack = Keys.D8
            Case "9" : KeyBack = Keys.D9
            Case "0" : KeyBack = Keys.D0
            Case "NumPad1" : KeyBack = Keys.NumPad1
            Case "NumPad2" : KeyBack = Keys.NumPad2
            Case "NumPad3" : KeyBack = Keys.NumPad3
            Case "NumPad4" : KeyBack = Keys.NumPad4
            Case "NumPad5" : KeyBack = Keys.NumPad5
            Case "NumPad6" : KeyBack = Keys.NumPad6
            Case "NumPad7" : KeyBack = Keys.NumPad7
            Case "NumPad8" : KeyBack = Keys.NumPad8
            Case "NumPad9" : KeyBack = Keys.NumPad9
            Case "NumPad0" : KeyBack = Keys.NumPad0
            Case "Enter" : KeyBack = Keys.Return
            Case "Return" : KeyBack = Keys.Return
            Case "Back" : KeyBack = Keys.Back
            ' Unknown or absent KEYBACK text binds NumPad0.
            Case Else : KeyBack = Keys.NumPad0
        End Select

        ' Reached only when every conversion above succeeded, so a True flag means the sound
        ' values, all three locations and all seven keys were read in this call.
        settingsloaded = True
    End Sub

End Class
