Imports System.Drawing
Imports GTA
Imports GTA.Math
Imports System
Imports System.Windows.Forms
Imports NAudio.Wave

Partial Public Class PaintJobs
    Inherits Script
    'Settings
    Public KeyOpen As Keys = Keys.E
    ''' <summary>
    ''' All navigation keys default to the number pad, so they stay separate from KeyOpen, which is
    ''' a letter key.
    ''' </summary>
    Public KeyUps As Keys = Keys.NumPad8
    ''' <summary>
    ''' NumPad8 and NumPad2 sit directly above and below NumPad5, and NumPad4 and NumPad6 sit to its
    ''' left and right, so the defaults form a cross around the select key. These codes are reported
    ''' only while Num Lock is on. With Num Lock off, Windows reports the pad keys under other codes
    ''' such as Up or Home, and the defaults would not match.
    ''' </summary>
    Public KeyDowns As Keys = Keys.NumPad2
    Public KeyLeft As Keys = Keys.NumPad4
    Public KeyRight As Keys = Keys.NumPad6
    Public KeySelect As Keys = Keys.NumPad5
    Public KeyBack As Keys = Keys.NumPad0
    Public UsePhoneKeys As Boolean = True
    Public RequiresMoney As Boolean = True
    Public OpenMenuEverywhere As Boolean = False
    Public PaintingSound As Boolean = True
    ''' <summary>
    ''' Held as a plain Short with no named values. Any number from -32,768 to 32,767 is accepted
    ''' here, and nothing in this declaration limits it to the sound choices that exist.
    ''' </summary>
    Public SoundType As Short = 0
    ''' <summary>
    ''' Stored as a whole number. An NAudio output's Volume property takes a Single from 0.0 to 1.0,
    ''' so a value handed to it has to be scaled first: 50 / 100 gives 0.5.
    ''' </summary>
    Public Volume As Integer = 50
    ''' <summary>
    ''' The three custom spots store only X and Y, with no height value. Each defaults to 0.0, 0.0
    ''' until settings supply another value.
    ''' </summary>
    Public CustomLocation1X As Single = 0.0F
    ''' <summary>
    ''' Pairs with CustomLocation1X to make one spot. Single keeps about seven significant digits,
    ''' so a coordinate such as 1234.567 keeps its three decimals, but 12345.678 is rounded in the
    ''' last place.
    ''' </summary>
    Public CustomLocation1Y As Single = 0.0F
    ''' <summary>
    ''' As with the first spot, the default 0.0, 0.0 is an ordinary coordinate and not an unset
    ''' marker. A spot left at its default cannot be told apart from one deliberately placed there.
    ''' </summary>
    Public CustomLocation2X As Single = 0.0F
    Public CustomLocation2Y As Single = 0.0F
    Public CustomLocation3X As Single = 0.0F
    Public CustomLocation3Y As Single = 0.0F
    'Load settings if they aren't loaded(When script has started)
    Public settingsloaded As Boolean = False
    'IDK what these are
    Public CurrentVehicle As Vehicle
    'Drawing variables
    Public Rect As UIRectangle
    ''' <summary>
    ''' Rect, Text and CurrentVehicle are class-typed fields with no initializer, so each is Nothing
    ''' until code assigns it. A member call on one before then throws NullReferenceException.
    ''' </summary>
    Public Text As UIText
    Public KeyDownEnabled As Boolean = True
    Public MenuPending As Boolean = True
    Public MenuOpenedAtLocation As Boolean = False
    Public blipsSpawned As Boolean = False
    ''' <summary>
    ''' Each of the three Blip fields starts as Nothing, so any call made through one before it is
    ''' assigned throws NullReferenceException.
    ''' </summary>
    Public blip1 As Blip
    Public blip2 As Blip
    Public blip3 As Blip
    ''' <summary>
    ''' Integer tops out at 2,147,483,647, and Visual Basic checks integer overflow by default. If
    ''' it is raised by one 60 times a second, it reaches that limit after about 35.8 million
    ''' seconds, roughly 414 days, and the next addition throws OverflowException instead of
    ''' wrapping.
    ''' </summary>
    Public TickCounter As Integer = 0
    'Script-breaking non-changable variables
    Public isMenuActive As Boolean = False
    ''' <summary>
    ''' A Short, so it can hold any value from -32,768 to 32,767. Nothing in the declaration
    ''' restricts it to the menus that exist.
    ''' </summary>
    Public MenuID As Short = 0
    'Ignore these
    Public UpReleased As Boolean
    ''' <summary>
    ''' None of the Released, JustPressed or Held flags has an initializer, so every one begins
    ''' False. That includes the Released flags, so at start no key counts as released until code
    ''' sets it.
    ''' </summary>
    Public DownReleased As Boolean
    Public LeftReleased As Boolean
    Public RightReleased As Boolean
    Public BackReleased As Boolean
    Public SelectReleased As Boolean
    Public UpJustPressed As Boolean
    Public DownJustPressed As Boolean
    Public LeftJustPressed As Boolean
    Public RightJustPressed As Boolean
    ''' <summary>
    ''' Only left and right have a Held flag. Up, down, back and select have just a Released and a
    ''' JustPressed flag.
    ''' </summary>
    Public RightHeld As Boolean
    Public LeftHeld As Boolean
    Public BackJustPressed As Boolean
    Public SelectJustPressed As Boolean
    'Cursor bla bla
    Public Cursorx As Short = 0
    ''' <summary>
    ''' The four cursor values start at 0. Short tops out at 32,767, and with overflow checking on,
    ''' adding 1 at that value throws OverflowException instead of wrapping to -32,768.
    ''' </summary>
    Public Cursory As Short = 0
    Public CursorPosx As Short = 0
    Public CursorPosy As Short = 0
    ''' <summary>
    ''' Short allows values far outside 0 to 255. Color.FromArgb throws ArgumentException when any
    ''' channel is outside that range, so a channel of 256 or -1 must never reach it.
    ''' </summary>
    Public CustomRed As Short = 0
    ''' <summary>
    ''' Adding two Short channels gives a Short in Visual Basic. For example, 200 + 100 yields 300
    ''' without error, and that value has to be clamped to 255 before it reaches Color.FromArgb.
    ''' </summary>
    Public CustomGreen As Short = 0
    Public CustomBlue As Short = 0
    ''' <summary>
    ''' Neither flag has an initializer, so both slots start as not custom (False) until code sets
    ''' them.
    ''' </summary>
    Public isColor1Custom As Boolean
    Public isColor2Custom As Boolean
    ''' <summary>
    ''' With no initializer, both saved paint types start at 0. A read before anything is saved
    ''' returns 0, not Nothing.
    ''' </summary>
    Public OldPaintType1 As Short
    Public OldPaintType2 As Short
    ''' <summary>
    ''' An enum field with no initializer holds the underlying value 0, whether or not the enum
    ''' names a member for it. Reading one of these five saved colors before it is stored gives that
    ''' value.
    ''' </summary>
    Public OldColor1 As GTA.VehicleColor
    Public OldColor2 As GTA.VehicleColor
    Public OldColor3 As GTA.VehicleColor
    Public OldColorp As GTA.VehicleColor
    Public OldColorw As GTA.VehicleColor
    ''' <summary>
    ''' A Color with no initializer is Color.Empty, which has alpha 0. It is not opaque black, so an
    ''' unassigned value drawn on screen is invisible.
    ''' </summary>
    Public OldColorCustom1 As System.Drawing.Color
    ''' <summary>
    ''' Color is a structure, so assigning CurrentColor or a palette entry to this field copies the
    ''' value. A later assignment to the source field leaves this one unchanged.
    ''' </summary>
    Public OldColorCustom2 As System.Drawing.Color
    ''' <summary>
    ''' Like the saved colors, both selections start at the enum's underlying value 0 until code
    ''' assigns them.
    ''' </summary>
    Public SelectedColor As GTA.VehicleColor
    Public SelectedColorp As GTA.VehicleColor
    ''' <summary>
    ''' Also starts as Color.Empty. Color equality checks how a value was built as well as its
    ''' channels, so Color.Empty is not equal to Color.FromArgb(0, 0, 0, 0), although both have all
    ''' four channels at 0.
    ''' </summary>
    Public CurrentColor As System.Drawing.Color
    ''' <summary>
    ''' An Integer, so a price can go up to 2,147,483,647. It starts at 0, and with overflow
    ''' checking on, a sum past that limit throws instead of turning negative.
    ''' </summary>
    Public Price As Integer = 0
    'Colors
    Public PaintColor0 As Color = Color.FromArgb(255, 13, 17, 22)
    ''' <summary>
    ''' The palette runs from PaintColor0 through PaintColor159, 160 entries in all. Each is built
    ''' with alpha 255 first, then red, green and blue, so every entry is opaque. They are separate
    ''' fields rather than an array, so the number in each name is the only index and a loop cannot
    ''' walk them directly.
    ''' </summary>
    Public PaintColor1 As Color = Color.FromArgb(255, 28, 29, 33)
    Public PaintColor2 As Color = Color.FromArgb(255, 50, 56, 61)
    Public PaintColor3 As Color = Color.FromArgb(255, 69, 75, 79)
    Public PaintColor4 As Color = Color.FromArgb(255, 153, 157, 160)
    Public PaintColor5 As Color = Color.FromArgb(255, 194, 196, 198)
    Public PaintColor6 As Color = Color.FromArgb(255, 151, 154, 151)
    Public PaintColor7 As Color = Color.FromArgb(255, 99, 115, 128)
    Public PaintColor8 As Color = Color.FromArgb(255, 99, 98, 92)
    Public PaintColor9 As Color = Color.FromArgb(255, 60, 63, 71)
    Public PaintColor10 As Color = Color.FromArgb(255, 68, 78, 84)
    Public PaintColor11 As Color = Color.FromArgb(255, 29, 33, 41)
    Public PaintColor12 As Color = Color.FromArgb(255, 19, 24, 31)
    Public PaintColor13 As Color = Color.FromArgb(255, 38, 40, 42)
    Public PaintColor14 As Color = Color.FromArgb(255, 81, 85, 84)
    Public PaintColor15 As Color = Color.FromArgb(255, 21, 25, 33)
    Public PaintColor16 As Color = Color.FromArgb(255, 30, 36, 41)
    Public PaintColor17 As Color = Color.FromArgb(255, 51, 58, 60)
    Public PaintColor18 As Color = Color.FromArgb(255, 140, 144, 149)
    Public PaintColor19 As Color = Color.FromArgb(255, 57, 67, 77)
    Public PaintColor20 As Color = Color.FromArgb(255, 80, 98, 114)
    Public PaintColor21 As Color = Color.FromArgb(255, 30, 35, 47)
    Public PaintColor22 As Color = Color.FromArgb(255, 54, 58, 63)
    Public PaintColor23 As Color = Color.FromArgb(255, 160, 161, 153)
    Public PaintColor24 As Color = Color.FromArgb(255, 211, 211, 211)
    Public PaintColor25 As Color = Color.FromArgb(255, 183, 191, 202)
    Public PaintColor26 As Color = Color.FromArgb(255, 119, 135, 148)
    Public PaintColor27 As Color = Color.FromArgb(255, 192, 14, 26)
    Public PaintColor28 As Color = Color.FromArgb(255, 218, 25, 24)
    Public PaintColor29 As Color = Color.FromArgb(255, 182, 17, 27)
    Public PaintColor30 As Color = Color.FromArgb(255, 165, 30, 35)
    Public PaintColor31 As Color = Color.FromArgb(255, 123, 26, 34)
    Public PaintColor32 As Color = Color.FromArgb(255, 142, 27, 31)
    Public PaintColor33 As Color = Color.FromArgb(255, 111, 24, 24)
    Public PaintColor34 As Color = Color.FromArgb(255, 73, 17, 29)
    Public PaintColor35 As Color = Color.FromArgb(255, 182, 15, 37)
    Public PaintColor36 As Color = Color.FromArgb(255, 212, 74, 23)
    Public PaintColor37 As Color = Color.FromArgb(255, 194, 148, 79)
    Public PaintColor38 As Color = Color.FromArgb(255, 247, 134, 22)
    Public PaintColor39 As Color = Color.FromArgb(255, 207, 31, 33)
    Public PaintColor40 As Color = Color.FromArgb(255, 115, 32, 33)
    Public PaintColor41 As Color = Color.FromArgb(255, 242, 125, 32)
    ''' <summary>
    ''' Entries 42 and 88 differ by only 1 in green and 1 in blue, so they look almost identical on
    ''' screen.
    ''' </summary>
    Public PaintColor42 As Color = Color.FromArgb(255, 255, 201, 31)
    Public PaintColor43 As Color = Color.FromArgb(255, 156, 16, 22)
    Public PaintColor44 As Color = Color.FromArgb(255, 222, 15, 24)
    Public PaintColor45 As Color = Color.FromArgb(255, 143, 30, 23)
    Public PaintColor46 As Color = Color.FromArgb(255, 169, 71, 68)
    Public PaintColor47 As Color = Color.FromArgb(255, 177, 108, 81)
    Public PaintColor48 As Color = Color.FromArgb(255, 55, 28, 37)
    Public PaintColor49 As Color = Color.FromArgb(255, 19, 36, 40)
    Public PaintColor50 As Color = Color.FromArgb(255, 18, 46, 43)
    Public PaintColor51 As Color = Color.FromArgb(255, 18, 56, 60)
    Public PaintColor52 As Color = Color.FromArgb(255, 49, 66, 63)
    Public PaintColor53 As Color = Color.FromArgb(255, 21, 92, 45)
    Public PaintColor54 As Color = Color.FromArgb(255, 27, 103, 112)
    Public PaintColor55 As Color = Color.FromArgb(255, 102, 184, 31)
    Public PaintColor56 As Color = Color.FromArgb(255, 34, 56, 62)
    Public PaintColor57 As Color = Color.FromArgb(255, 29, 90, 63)
    Public PaintColor58 As Color = Color.FromArgb(255, 45, 66, 63)
    Public PaintColor59 As Color = Color.FromArgb(255, 69, 89, 75)
    Public PaintColor60 As Color = Color.FromArgb(255, 101, 134, 127)
    Public PaintColor61 As Color = Color.FromArgb(255, 34, 46, 70)
    Public PaintColor62 As Color = Color.FromArgb(255, 35, 49, 85)
    Public PaintColor63 As Color = Color.FromArgb(255, 48, 76, 126)
    Public PaintColor64 As Color = Color.FromArgb(255, 71, 87, 143)
    Public PaintColor65 As Color = Color.FromArgb(255, 99, 123, 167)
    Public PaintColor66 As Color = Color.FromArgb(255, 57, 71, 98)
    Public PaintColor67 As Color = Color.FromArgb(255, 214, 231, 241)
    Public PaintColor68 As Color = Color.FromArgb(255, 118, 175, 190)
    Public PaintColor69 As Color = Color.FromArgb(255, 52, 94, 114)
    Public PaintColor70 As Color = Color.FromArgb(255, 11, 156, 241)
    Public PaintColor71 As Color = Color.FromArgb(255, 47, 45, 82)
    Public PaintColor72 As Color = Color.FromArgb(255, 40, 44, 77)
    Public PaintColor73 As Color = Color.FromArgb(255, 35, 84, 161)
    Public PaintColor74 As Color = Color.FromArgb(255, 110, 163, 198)
    Public PaintColor75 As Color = Color.FromArgb(255, 17, 37, 82)
    Public PaintColor76 As Color = Color.FromArgb(255, 27, 32, 62)
    Public PaintColor77 As Color = Color.FromArgb(255, 39, 81, 144)
    Public PaintColor78 As Color = Color.FromArgb(255, 96, 133, 146)
    Public PaintColor79 As Color = Color.FromArgb(255, 36, 70, 168)
    Public PaintColor80 As Color = Color.FromArgb(255, 66, 113, 225)
    Public PaintColor81 As Color = Color.FromArgb(255, 59, 57, 224)
    Public PaintColor82 As Color = Color.FromArgb(255, 31, 40, 82)
    Public PaintColor83 As Color = Color.FromArgb(255, 37, 58, 167)
    Public PaintColor84 As Color = Color.FromArgb(255, 28, 53, 81)
    Public PaintColor85 As Color = Color.FromArgb(255, 76, 95, 129)
    Public PaintColor86 As Color = Color.FromArgb(255, 88, 104, 142)
    Public PaintColor87 As Color = Color.FromArgb(255, 116, 181, 216)
    Public PaintColor88 As Color = Color.FromArgb(255, 255, 207, 32)
    Public PaintColor89 As Color = Color.FromArgb(255, 251, 226, 18)
    Public PaintColor90 As Color = Color.FromArgb(255, 145, 101, 50)
    Public PaintColor91 As Color = Color.FromArgb(255, 224, 225, 61)
    Public PaintColor92 As Color = Color.FromArgb(255, 152, 210, 35)
    Public PaintColor93 As Color = Color.FromArgb(255, 155, 140, 120)
    Public PaintColor94 As Color = Color.FromArgb(255, 80, 50, 24)
    Public PaintColor95 As Color = Color.FromArgb(255, 71, 63, 43)
    Public PaintColor96 As Color = Color.FromArgb(255, 34, 27, 25)
    Public PaintColor97 As Color = Color.FromArgb(255, 101, 63, 35)
    Public PaintColor98 As Color = Color.FromArgb(255, 119, 92, 62)
    Public PaintColor99 As Color = Color.FromArgb(255, 172, 153, 117)
    Public PaintColor100 As Color = Color.FromArgb(255, 108, 107, 75)
    Public PaintColor101 As Color = Color.FromArgb(255, 64, 46, 43)
    Public PaintColor102 As Color = Color.FromArgb(255, 164, 150, 95)
    Public PaintColor103 As Color = Color.FromArgb(255, 70, 35, 26)
    Public PaintColor104 As Color = Color.FromArgb(255, 117, 43, 25)
    Public PaintColor105 As Color = Color.FromArgb(255, 191, 174, 123)
    Public PaintColor106 As Color = Color.FromArgb(255, 223, 213, 178)
    Public PaintColor107 As Color = Color.FromArgb(255, 247, 237, 213)
    Public PaintColor108 As Color = Color.FromArgb(255, 58, 42, 27)
    Public PaintColor109 As Color = Color.FromArgb(255, 120, 95, 51)
    Public PaintColor110 As Color = Color.FromArgb(255, 181, 160, 121)
    Public PaintColor111 As Color = Color.FromArgb(255, 255, 255, 246)
    Public PaintColor112 As Color = Color.FromArgb(255, 234, 234, 234)
    Public PaintColor113 As Color = Color.FromArgb(255, 176, 171, 148)
    Public PaintColor114 As Color = Color.FromArgb(255, 69, 56, 49)
    Public PaintColor115 As Color = Color.FromArgb(255, 42, 40, 43)
    Public PaintColor116 As Color = Color.FromArgb(255, 114, 108, 87)
    Public PaintColor117 As Color = Color.FromArgb(255, 106, 116, 124)
    Public PaintColor118 As Color = Color.FromArgb(255, 53, 65, 88)
    Public PaintColor119 As Color = Color.FromArgb(255, 155, 160, 168)
    Public PaintColor120 As Color = Color.FromArgb(255, 88, 112, 161)
    Public PaintColor121 As Color = Color.FromArgb(255, 234, 230, 222)
    Public PaintColor122 As Color = Color.FromArgb(255, 223, 221, 208)
    Public PaintColor123 As Color = Color.FromArgb(255, 242, 173, 46)
    Public PaintColor124 As Color = Color.FromArgb(255, 249, 164, 88)
    Public PaintColor125 As Color = Color.FromArgb(255, 131, 197, 102)
    Public PaintColor126 As Color = Color.FromArgb(255, 241, 204, 64)
    Public PaintColor127 As Color = Color.FromArgb(255, 76, 195, 218)
    Public PaintColor128 As Color = Color.FromArgb(255, 78, 100, 67)
    Public PaintColor129 As Color = Color.FromArgb(255, 188, 172, 143)
    Public PaintColor130 As Color = Color.FromArgb(255, 248, 182, 88)
    Public PaintColor131 As Color = Color.FromArgb(255, 252, 249, 241)
    Public PaintColor132 As Color = Color.FromArgb(255, 255, 255, 251)
    Public PaintColor133 As Color = Color.FromArgb(255, 129, 132, 76)
    ''' <summary>
    ''' The only pure white in the palette. Entries 111 and 132 are near-white but not exact.
    ''' </summary>
    Public PaintColor134 As Color = Color.FromArgb(255, 255, 255, 255)
    ''' <summary>
    ''' Comparing with = treats a color built by FromArgb as different from a named one.
    ''' Color.FromArgb(255, 255, 255, 255) is not equal to Color.White, even though ToArgb() returns
    ''' -1 for both, so compare ToArgb() results when only the channels matter.
    ''' </summary>
    Public PaintColor135 As Color = Color.FromArgb(255, 242, 31, 153)
    Public PaintColor136 As Color = Color.FromArgb(255, 253, 214, 205)
    Public PaintColor137 As Color = Color.FromArgb(255, 223, 88, 145)
    Public PaintColor138 As Color = Color.FromArgb(255, 246, 174, 32)
    Public PaintColor139 As Color = Color.FromArgb(255, 176, 238, 110)
    Public PaintColor140 As Color = Color.FromArgb(255, 8, 233, 250)
    ''' <summary>
    ''' Entries 141, 142 and 143 are near-black and differ by at most 4 in any channel. Red runs 10,
    ''' 12, 14 and blue runs 23, 24, 20, so on screen they are hard to tell apart.
    ''' </summary>
    Public PaintColor141 As Color = Color.FromArgb(255, 10, 12, 23)
    Public PaintColor142 As Color = Color.FromArgb(255, 12, 13, 24)
    Public PaintColor143 As Color = Color.FromArgb(255, 14, 13, 20)
    Public PaintColor144 As Color = Color.FromArgb(255, 159, 158, 138)
    Public PaintColor145 As Color = Color.FromArgb(255, 98, 18, 118)
    Public PaintColor146 As Color = Color.FromArgb(255, 11, 20, 33)
    Public PaintColor147 As Color = Color.FromArgb(255, 17, 20, 26)
    Public PaintColor148 As Color = Color.FromArgb(255, 107, 31, 123)
    Public PaintColor149 As Color = Color.FromArgb(255, 30, 29, 34)
    Public PaintColor150 As Color = Color.FromArgb(255, 188, 25, 23)
    Public PaintColor151 As Color = Color.FromArgb(255, 45, 54, 42)
    Public PaintColor152 As Color = Color.FromArgb(255, 105, 103, 72)
    Public PaintColor153 As Color = Color.FromArgb(255, 122, 108, 85)
    Public PaintColor154 As Color = Color.FromArgb(255, 195, 180, 146)
    Public PaintColor155 As Color = Color.FromArgb(255, 90, 99, 82)
    Public PaintColor156 As Color = Color.FromArgb(255, 129, 130, 127)
    Public PaintColor157 As Color = Color.FromArgb(255, 175, 214, 228)
    Public PaintColor158 As Color = Color.FromArgb(255, 122, 100, 64)
    Public PaintColor159 As Color = Color.FromArgb(255, 127, 106, 72)
    ''' <summary>
    ''' Starts as opaque black, which matches the custom channel defaults of 0, 0, 0. Unlike
    ''' Color.Empty it has alpha 255.
    ''' </summary>
    Public PaintColorCustom As Color = Color.FromArgb(255, 0, 0, 0)

    ''' <summary>
    ''' The body is empty. Visual Basic first runs the implicit MyBase.New() of Script, then every
    ''' field initializer in declaration order, so all the setting defaults and all 160 palette
    ''' entries plus the custom color are in place before this body runs.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
