Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Reflection
Imports System.Drawing
Imports System.IO.Ports
Imports System.Management


''' <summary>
''' Gathers shared Win32 declarations, key, character and color constants, small string and number
''' helpers, and the activation and trial-time bookkeeping built on them. Trial state is an integer
''' pair in ModGlobals.FilterTF and FilterTN, tied by offsets to RWCP_FIBO and RWCP_NACCI.
''' GetTSSettings loads that pair from the registry and two Title.txt files, RwTitleTS keeps it in
''' step with the clock, and SaveTSSettings writes it back to all three. RWChecker is the periodic
''' entry point: it refreshes RwCpReturn through RWGet only after more than a minute has passed, and
''' while that value is negative it runs RwTitleTS and may open DoHelpActivate. DoHelpActivate
''' stores the user's name and serial and calls RwPre, which posts them through RwPre1 and reads a
''' reply pair into iFibo and iNacci that RwRe can then store with RWSet.
''' </summary>
Module modRWCommon

    '-------------------------------------------------------
    'declarations that MUST appear in SOME .vb file:
    '-------------------------------------------------------
    '
    'structures:
    '-----------
    '
    Public Structure POINTAPI
        ' Used with GetCursorPos
        Dim X As Integer     '--- cursor position's x-coord
        Dim Y As Integer     '--- cursor position's y-coord
    End Structure
    '
    Public Structure RECT
        '--- this type defines a rectangle
        Public Left As Integer
        ''' <summary>
        ''' Left and Top are inclusive edges and Right and Bottom exclusive, as IsPointInRect tests
        ''' them; RectToString prints the four in declaration order.
        ''' </summary>
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure
    '
    Public Enum COMPORTSTATUSVALUE
        COMPORT_MISSING = -1
        COMPORT_BUSY = 0
        COMPORT_FREE = 1
        COMPORT_ASSIGNED = 2
        COMPORT_OPEN = 3
    End Enum
    '
    Public Enum DEVICETYPEVALUE               'device types
        DEVICE_NONE = 0
        DEVICE_CAMERA = 1
        DEVICE_ROUTER = 2
    End Enum
    '
    Public Structure COMPORTSTATUSTYPE
        ''' <summary>
        ''' One record per serial port index in ComPortStatus; when devType is DEVICE_NONE,
        ''' devNumber and devName carry no meaning.
        ''' </summary>
        Dim portNumber As Integer            'these first three are only VALID
        Dim name As String                   '     after DoCPEcheck
        Dim status As COMPORTSTATUSVALUE
        Dim devType As DEVICETYPEVALUE       'user assigned type, other fields
        Dim devNumber As Integer             '     valid for devTypes other than NONE
        Dim devName As String
    End Structure
    '
    '
    '   constants:
    '------------
    Public Const DllBug As Boolean = True
    '--- Standard MFC colors:
    Public Const colorBkg = 15389375       '--- background
    Public Const colorLt = 15850709            '--- light area
    Public Const colorSel = 13474949              '--- highlight selection area
    Public Const colorGradDkLt = 14199952
    Public Const colorGradDkDk = 11498838
    Public Const colorGradLtLt = 16512497
    Public Const colorGradLtDk = 15783368
    Public Const colorLines = 12822941

    '--- Standard colors:
    Public Const colorBlack = 0
    ''' <summary>
    ''' Colors are Win32 COLORREF-style integers, red + green*256 + blue*65536, so colorRed 255 is
    ''' pure red, colorDkGreen 32768 is green 128, and colorDkYellow 32896 is red 128 plus green
    ''' 128.
    ''' </summary>
    Public Const colorRed = 255
    Public Const colorYellow = 8454143
    Public Const colorPurple = 12583167
    Public Const colorDkGreen = 32768
    Public Const colorDkYellow = 32896
    Public Const colorLtPurple = 12615935
    Public Const colorLtCyan = 16777151
    Public Const colorLtGreen = 12582847
    Public Const colorLtRed = 12566527
    Public Const colorLtGray = 12632256

    '-
    '--- special key codes:
    Public Const kcBackspace As Short = 8
    Public Const kcDelete As Short = 46
    Public Const kcArrowLeft As Short = 37        'arrow keys
    Public Const kcArrowUp As Short = 38
    Public Const kcArrowRight As Short = 39
    Public Const kcArrowDown As Short = 40
    Public Const kcF5 As Short = 116              'Function Keys
    '
    '--- special characters:
    Public Const nTab As Short = 9
    Public Const nLF As Short = 10
    Public Const nCR As Short = 13
    Public Const nSpace As Short = 32     '--- WARNING: nSpace cannot be referenced in Word
    Public Const pSpace As String = " "
    Public Const nQuote As Short = 34
    Public Const pTick As String = "'"
    Public Const pHyphen As String = "-"
    ''' <summary>
    ''' Codes 128 to 255 here are code-page characters: Chr converts them through the system's
    ''' default ANSI code page, so the strings returned by pEnDash, pEmDash, pNBSpace, pBeginQuote
    ''' and pEndQuote depend on that setting.
    ''' </summary>
    Public Const nEnDash As Short = 150
    Public Const nEmDash As Short = 151
    Public Const nNBSpace As Short = 160
    Public Const nBeginQuote As Short = 147
    Public Const nEndQuote As Short = 148
    '
    '--- combo strings:
    Public Const ppDelim1 As String = Chr(nCR) & Chr(nCR)
    ''' <summary>
    ''' Paragraph delimiters built from CR only: two CRs in a row, or a line that holds just //.
    ''' </summary>
    Public Const ppDelim2 As String = Chr(nCR) & "//" & Chr(nCR)
    Public Const ppCenter As String = "<>"
    '

    '--- virtual keycodes for AsyncKeyState i.e. key state regardless of focus
    Public Const VK_LBUTTON As Short = &H1S           'Left mouse button
    ''' <summary>
    ''' The S suffix types each hex literal as Short to match the declaration; the values are Win32
    ''' virtual-key codes as taken by GetAsyncKeyState, GetKeyState, MapVirtualKey and keybd_event.
    ''' </summary>
    Public Const VK_RBUTTON As Short = &H2S           'Right mouse button
    Public Const VK_CANCEL As Short = &H3S            'Control-break key
    Public Const VK_MBUTTON As Short = &H4S           'Middle mouse button (3-button mouse)
    '                 VK_            0x05-7      'Undefined
    Public Const VK_BACK As Short = &H8S              'backspace key
    Public Const VK_TAB As Short = &H9S               'tab key
    '                 VK_          = 0x0A-B    'Reserved
    Public Const VK_CLEAR As Short = &HCS             'Clear key
    Public Const VK_RETURN As Short = &HDS            'return key
    Public Const VK_SHIFT As Short = &H10S            'shift key
    Public Const VK_CONTROL As Short = &H11S          'control or ctrl key
    Public Const VK_MENU As Short = &H12S             'menu key
    ''' <summary>
    ''' Side-specific Shift, Ctrl and Alt codes; GetKeyState and GetAsyncKeyState accept these to
    ''' tell left from right, while VK_SHIFT, VK_CONTROL and VK_MENU report either side.
    ''' </summary>
    Public Const VK_LSHIFT As Short = &HA0S
    Public Const VK_RSHIFT As Short = &HA1S
    Public Const VK_LCONTROL As Short = &HA2S
    Public Const VK_RCONTROL As Short = &HA3S
    Public Const VK_LMENU As Short = &HA4S
    Public Const VK_RMENU As Short = &HA5S
    Public Const VK_PAUSE As Short = &H13S            'pause key
    Public Const VK_CAPITAL As Short = &H14S          'cap lock key
    '                 VK_          = &H15-1A    'Reserved edit(dec 21-26)
    Public Const VK_ESCAPE As Short = &H1BS           'esc key
    '                 VK_          = &H1C-1F    'Reserved(dec 28-31)
    Public Const VK_SPACE As Short = &H20S            'space key
    Public Const VK_PRIOR As Short = &H21S            'page up key
    Public Const VK_NEXT As Short = &H22S             'page dn key
    Public Const VK_END As Short = &H23S              'end key
    Public Const VK_HOME As Short = &H24S             'home key
    Public Const VK_LEFT As Short = &H25S             'arrow left key
    Public Const VK_UP As Short = &H26S               'arrow up key
    Public Const VK_RIGHT As Short = &H27S            'arrow right key
    Public Const VK_DOWN As Short = &H28S             'arrow down key
    Public Const VK_SELECT As Short = &H29S
    Public Const VK_PRINT As Short = &H2AS
    Public Const VK_EXECUTE As Short = &H2BS
    Public Const VK_SNAPSHOT As Short = &H2CS
    Public Const VK_INSERT As Short = &H2DS
    Public Const VK_DELETE As Short = &H2ES
    Public Const VK_HELP As Short = &H2FS
    ''' <summary>
    ''' Digit and letter codes equal the ASCII codes of 0-9 and uppercase A-Z, so Asc of an
    ''' uppercase character yields its key code.
    ''' </summary>
    Public Const VK_0 As Short = &H30S                'decimal digits
    Public Const VK_1 As Short = &H31S
    Public Const VK_2 As Short = &H32S
    Public Const VK_3 As Short = &H33S
    Public Const VK_4 As Short = &H34S
    Public Const VK_5 As Short = &H35S
    Public Const VK_6 As Short = &H36S
    Public Const VK_7 As Short = &H37S
    Public Const VK_8 As Short = &H38S
    Public Const VK_9 As Short = &H39S
    '                 VK_          = 3A-40     'Undefined(dec 58-64)
    Public Const VK_A As Short = &H41S                'alpha keys
    Public Const VK_B As Short = &H42S
    Public Const VK_C As Short = &H43S
    Public Const VK_D As Short = &H44S
    Public Const VK_E As Short = &H45S
    Public Const VK_F As Short = &H46S
    Public Const VK_G As Short = &H47S
    Public Const VK_H As Short = &H48S
    Public Const VK_I As Short = &H49S
    Public Const VK_J As Short = &H4AS
    Public Const VK_K As Short = &H4BS
    Public Const VK_L As Short = &H4CS
    Public Const VK_M As Short = &H4DS
    Public Const VK_N As Short = &H4ES
    Public Const VK_O As Short = &H4FS
    Public Const VK_P As Short = &H50S
    Public Const VK_Q As Short = &H51S
    Public Const VK_R As Short = &H52S
    Public Const VK_S As Short = &H53S
    Public Const VK_T As Short = &H54S
    Public Const VK_U As Short = &H55S
    Public Const VK_V As Short = &H56S
    Public Const VK_W As Short = &H57S
    Public Const VK_X As Short = &H58S
    Public Const VK_Y As Short = &H59S
    Public Const VK_Z As Short = &H5AS
    '                      VK_         0x5B-5F     'Undefined(dec 91-95)
    Public Const VK_STARTKEY As Short = &H5BS         'start key
    Public Const VK_CONTEXTKEY As Short = &H5DS       'context key
    '                 VK_         0x60-6F     'Reserved(dec 96-111)
    Public Const VK_NUMPAD0 As Short = &H60S          'numerical key pad 0 key
    Public Const VK_NUMPAD1 As Short = &H61S          '1 key
    Public Const VK_NUMPAD2 As Short = &H62S
    Public Const VK_NUMPAD3 As Short = &H63S
    Public Const VK_NUMPAD4 As Short = &H64S
    Public Const VK_NUMPAD5 As Short = &H65S
    Public Const VK_NUMPAD6 As Short = &H66S
    Public Const VK_NUMPAD7 As Short = &H67S
    Public Const VK_NUMPAD8 As Short = &H68S
    Public Const VK_NUMPAD9 As Short = &H69S
    Public Const VK_MULTIPLY As Short = &H6AS
    Public Const VK_ADD As Short = &H6BS
    Public Const VK_SEPARATOR As Short = &H6CS
    Public Const VK_SUBTRACT As Short = &H6DS
    Public Const VK_DECIMAL As Short = &H6ES
    Public Const VK_DIVIDE As Short = &H6FS
    ''' <summary>
    ''' VK_F5 (&amp;H74) is the same value as kcF5 (116), and VK_LEFT through VK_DOWN match
    ''' kcArrowLeft through kcArrowDown, so either constant set compares equal against a key code.
    ''' </summary>
    Public Const VK_F1 As Short = &H70S               ' function keys
    Public Const VK_F2 As Short = &H71S
    Public Const VK_F3 As Short = &H72S
    Public Const VK_F4 As Short = &H73S
    Public Const VK_F5 As Short = &H74S
    Public Const VK_F6 As Short = &H75S
    Public Const VK_F7 As Short = &H76S
    Public Const VK_F8 As Short = &H77S
    Public Const VK_F9 As Short = &H78S
    Public Const VK_F10 As Short = &H79S
    Public Const VK_F11 As Short = &H7AS
    Public Const VK_F12 As Short = &H7BS
    Public Const VK_F13 As Short = &H7CS
    Public Const VK_F14 As Short = &H7DS
    Public Const VK_F15 As Short = &H7ES
    Public Const VK_F16 As Short = &H7FS
    Public Const VK_F17 As Short = &H80S
    Public Const VK_F18 As Short = &H81S
    Public Const VK_F19 As Short = &H82S
    Public Const VK_F20 As Short = &H83S
    Public Const VK_F21 As Short = &H84S
    Public Const VK_F22 As Short = &H85S
    Public Const VK_F23 As Short = &H86S
    Public Const VK_F24 As Short = &H87S
    '         //                         &H88-8F    'Unassigned(dec 136-143)
    Public Const VK_NUMLOCK As Short = &H90S          'numerical key pad lock key
    '         //                         dec 144...


    '--- Win32 Content:
    '
    Public Const MAX_SERIAL_PORT As Integer = 32
    ''' <summary>
    ''' Sent to a form's handle after ReleaseCapture, WM_NCLBUTTONDOWN with HTCAPTION makes Windows
    ''' treat the mouse press as one on the caption bar, so the window moves with the mouse.
    ''' </summary>
    Public Const WM_NCLBUTTONDOWN As Integer = &HA1S
    Public Const HTCAPTION As Integer = 2         'mouse on caption bar
    ''' <summary>
    ''' Flags for keybd_event's dwFlags; KEYEVENTF_KEYUP marks a release, so a full keystroke is one
    ''' call without it followed by one call with it.
    ''' </summary>
    Public Const KEYEVENTF_EXTENDEDKEY As Short = &H1S
    Public Const KEYEVENTF_KEYUP As Short = &H2S
    '
    '
    Public RwCpReturn As Integer = -1
    ''' <summary>
    ''' iFibo and iNacci hold the pair read back by RwPre1 from the server reply. RwPre seeds them
    ''' swapped (iFibo with RWCP_NACCI, iNacci with RWCP_FIBO) before posting, and the nonzero iFibo
    ''' also stops RwPre from running its body a second time.
    ''' </summary>
    Private iFibo As Integer = 0
    Private iNacci As Integer = 0
    ''' <summary>
    ''' Read only here: RwPre and RwRe act only when it equals 1.
    ''' </summary>
    Public RwCpSet As Integer = 0
    ''' <summary>
    ''' Slot indices passed to RWSet: 0 to 9 are the slots counted by RWCP_VALUE_COUNT, the four
    ''' spares follow at 10 to 13, and RWCP_TOTAL_COUNT is 14, one past the last.
    ''' </summary>
    Public Const RWCP_PH0 As Integer = 0
    Public Const RWCP_CUSTOMER As Integer = 1
    Public Const RWCP_SYSTEM As Integer = 2
    Public Const RWCP_AUTHOR As Integer = 3
    Public Const RWCP_ID As Integer = 4
    Public Const RWCP_SN As Integer = 5
    Public Const RWCP_PRODUCT As Integer = 6
    Public Const RWCP_OPTIONS As Integer = 7
    Public Const RWCP_PASSWORD As Integer = 8
    Public Const RWCP_PH9 As Integer = 9
    Public Const RWCP_VALUE_COUNT As Integer = 10
    Public Const RWCP_SPARE1 As Integer = 10
    Public Const RWCP_SPARE2 As Integer = 11
    Public Const RWCP_SPARE3 As Integer = 12
    Public Const RWCP_SPARE4 As Integer = 13
    Public Const RWCP_TOTAL_COUNT As Integer = 14
    ''' <summary>
    ''' Offsets for the trial-time pair in ModGlobals.FilterTF and FilterTN. A consistent pair keeps
    ''' FilterTF - RWCP_FIBO = FilterTN + RWCP_NACCI, both sides equal to the seconds left. For 300
    ''' seconds left, FilterTF is 2212 and FilterTN is -9189; the reset pair RWCP_FIBO, -RWCP_NACCI
    ''' stands for zero.
    ''' </summary>
    Public Const RWCP_FIBO As Integer = 1912
    Public Const RWCP_NACCI As Integer = 9489
    Public Const DEMO_PERIOD_MINUTES As Integer = 60


    '-------------------------------------------------------
    'functions
    Public Declare Function GetTickCount Lib "kernel32" () As Integer
    Public Declare Function ReleaseCapture Lib "user32" () As Integer
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    '
    Public Declare Sub CopyMemory Lib "kernel32.dll" ()
    Public Declare Function GetKeyboardState Lib "user32" (ByRef pbKeyState As Byte) As Integer
    Public Declare Function SetKeyboardState Lib "user32" (ByRef lppbKeyState As Byte) As Integer
    Public Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Short
    ''' <summary>
    ''' The result is a Short whose high bit is set while the key is down, so a negative value means
    ''' the key is pressed at the time of the call.
    ''' </summary>
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short
    ''' <summary>
    ''' lpBuffer must be a string already filled to at least nSize characters; the API writes into
    ''' it and returns the count of characters copied.
    ''' </summary>
    Public Declare Function GetKeyNameText Lib "user32" Alias "GetKeyNameTextA" (ByVal lParam As Integer, ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

    Public Declare Function MapVirtualKey Lib "user32" Alias "MapVirtualKeyA" (ByVal wCode As Integer, ByVal wMapType As Integer) As Integer
    Public Declare Function GetFocus Lib "user32" () As Integer
    ''' <summary>
    ''' GetCursorPos fills screen coordinates; ScreenToClient then rewrites the same POINTAPI in
    ''' place, relative to the given window's client area.
    ''' </summary>
    Public Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer
    Public Declare Function ScreenToClient Lib "user32" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer
    '
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Public Declare Function OSWinHelp Lib "user32" Alias "WinHelpA" (ByVal hwnd As Integer, ByVal HelpFile As String, ByVal wCommand As Short, ByRef dwData As Integer) As Short
    'this was HELP_CONTEXT, 0
    '
    Public Declare Function GetLastError Lib "kernel32" () As Integer
    '
    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    '
    Public RwCpBug As Boolean = True
    ''' <summary>
    ''' Declared with upper bound MAX_SERIAL_PORT, so the array has 33 records, indices 0 through
    ''' 32.
    ''' </summary>
    Public ComPortStatus(MAX_SERIAL_PORT) As COMPORTSTATUSTYPE
    '
    Public dtAppStart As Date = Date.Now
    ''' <summary>
    ''' Both take the time the module is first used. RwTitleTS measures trial time used from
    ''' dtAppStart, and RWChecker measures from dtLastCheck, so its first refresh comes only after
    ''' more than a minute.
    ''' </summary>
    Private dtLastCheck As Date = Date.Now

    Public Function pTab() As String
        Return Chr(nTab)
    End Function

    Public Function pLF() As String
        Return Chr(nLF)
    End Function

    Public Function pCR() As String
        Return Chr(nCR)
    End Function

    Public Function pCRLF() As String
        Return Chr(nCR) & Chr(nLF)
    End Function

    Public Function pQuote() As String
        Return Chr(nQuote)
    End Function

    Public Function pEnDash() As String
        Return Chr(nEnDash)
    End Function

    Public Function pEmDash() As String
        Return Chr(nEmDash)
    End Function

    Public Function pNBSpace() As String
        Return Chr(nNBSpace)
    End Function

    Public Function pBeginQuote() As String
        Return Chr(nBeginQuote)
    End Function

    Public Function pEndQuote() As String
        Return Chr(nEndQuote)
    End Function

    ''' <summary>
    ''' Compares the whole string, so only a single space, tab or non-breaking space counts; the
    ''' empty string and longer strings give False.
    ''' </summary>
    Public Function IsWS(ByRef ch As String) As Boolean
        Return (ch = pSpace Or ch = pTab() Or ch = pNBSpace())
    End Function

    ''' <summary>
    ''' True for anything that is not whitespace, CR or LF by the tests above, which includes the
    ''' empty string and any multi-character string.
    ''' </summary>
    Public Function IsPR(ByRef ch As String) As Boolean
        Return (Not IsWS(ch) And Not IsCR(ch) And Not IsLF(ch))
    End Function

    Public Function IsCR(ByRef ch As String) As Boolean
        IsCR = (ch = pCR())
    End Function

    Public Function IsLF(ByRef ch As String) As Boolean
        IsLF = (ch = pLF())
    End Function

    ''' <summary>
    ''' String range tests under the default binary compare, so only ASCII letters pass. A longer
    ''' string passes when it sorts inside a range, e.g. "Ab" is True, and the empty string is
    ''' False.
    ''' </summary>
    Public Function IsLetter(ByRef ch As String) As Boolean
        Return (ch >= "A" And ch <= "Z") Or (ch >= "a" And ch <= "z")
    End Function

    ''' <summary>
    ''' Same range test on digits: "7" and "12" give True, and "" gives False.
    ''' </summary>
    Public Function IsNumber(ByRef ch As String) As Boolean
        Return (ch >= "0" And ch <= "9")
    End Function

    Public Function IsWord(ByRef ch As String) As Boolean
        Return IsLetter(ch) Or IsNumber(ch)
    End Function

    ''' <summary>
    ''' IsNumeric accepts decimals such as "1.5", and CInt then rounds it to 2 instead of throwing,
    ''' so it counts as an integer. A number outside the Integer range throws OverflowException and
    ''' leaves bResult False.
    ''' </summary>
    Public Function IsInteger(ByVal sTest As String) As Boolean
        Dim iTest As Integer
        Dim bResult As Boolean

        bResult = False
        If IsNumeric(sTest) Then
            Try
                iTest = CInt(sTest)
                bResult = True
            Catch ex As Exception

            End Try
        End If
        IsInteger = bResult
    End Function

    ''' <summary>
    ''' Joins Major, Minor, Build and Revision of the assembly version with dots. No return type is
    ''' declared, so the result comes back as Object under Option Strict Off.
    ''' </summary>
    Public Function GetCurrentVersion()
        Return "" & My.Application.Info.Version.Major & "." & _
        My.Application.Info.Version.Minor & "." & _
        My.Application.Info.Version.Build & "." & _
        My.Application.Info.Version.Revision
    End Function

    ''' <summary>
    ''' Pads a number on the left with leadingChar up to numPlaces characters. With bSigned, -42 in
    ''' 5 places with "0" gives "-00042" and 42 gives " 00042"; the sign column is not counted in
    ''' numPlaces.
    ''' </summary>
    Public Function LeadingDigitsString _
      (ByRef Number As Integer, _
       ByRef numPlaces As Integer, _
       ByRef leadingChar As String, _
       Optional ByRef bSigned As Boolean = False) _
      As String
        Dim numString As String
        Dim leadString As String
        Dim newString As String
        Dim sign As String
        Dim numLen As Integer
        '
        numString = CStr(Number)
        '
        '--- pick off the sign:
        If bSigned Then
            ' Without bSigned the minus stays inside numString and counts toward numPlaces, so -42
            ' in 5 places gives "00-42".
            If Left(numString, 1) = "-" Then
                numString = Mid(numString, 2)
                sign = "-"
            Else
                sign = " "
            End If
        Else
            sign = ""
        End If
        '
        numLen = Len(numString)
        ' A number as wide as numPlaces or wider is returned whole, never cut. A multi-character
        ' leadingChar repeats as a unit, so the result can exceed numPlaces.
        If numLen < numPlaces Then
            leadString = RepeatCharString(leadingChar, numPlaces - numLen)
        Else
            leadString = ""
        End If
        newString = sign & leadString & numString
        '
        Return newString
    End Function

    ''' <summary>
    ''' Appends sChars the given number of times; sChars may be several characters, and a count of
    ''' zero or below returns the empty string.
    ''' </summary>
    Public Function RepeatCharString _
    (ByRef sChars As String, ByRef times As Integer) As String
        '---------------------------------------------------------------------
        '--- char may be more than one character; e.g., pCRLF or "---"
        '---------------------------------------------------------------------
        Dim i As Integer
        Dim s As String
        '
        s = ""
        If times > 0 Then
            For i = 1 To times
                s = s & sChars
            Next i
        End If
        '
        Return s
    End Function

    ''' <summary>
    ''' Half-open test: with Left 0 and Right 10, X 0 is inside and X 10 is outside, so adjacent
    ''' rectangles sharing an edge never both contain a point. No return type is declared, so the
    ''' Boolean comes back as Object.
    ''' </summary>
    Public Function IsPointInRect _
      (ByVal X As Integer, ByVal Y As Integer, ByRef theRect As RECT)
        '--- point x,y in rectangle?
        Return (X >= theRect.Left And X < theRect.Right And _
           Y >= theRect.Top And Y < theRect.Bottom)
    End Function

    ''' <summary>
    ''' Writes Left Top Right Bottom separated by single spaces, e.g. "0 0 10 20".
    ''' </summary>
    Public Function RectToString(ByRef theRect As RECT)
        RectToString = "" & theRect.Left & " " & theRect.Top & " " & _
           theRect.Right & " " & theRect.Bottom
    End Function

    Public Sub DemoVersionWarning()
        MsgBox("DEMO VERSION ONLY." & pCRLF() & pCRLF() & _
                         "This function is not available.")
    End Sub

    ''' <summary>
    ''' Scans 1-based positions until a match, so "abcabc" with "ca" returns 3. A findString longer
    ''' than targetString returns 0 without scanning. An empty findString returns 1, since the
    ''' zero-length Mid at position 1 equals it.
    ''' </summary>
    Public Function MyInStr _
      (ByRef targetString As String, ByRef findString As String) As Integer
        '--- returns 0 if not found, first occurrence position if found:
        Dim i As Integer
        Dim stringLen As Integer
        Dim findLen As Integer
        Dim found As Integer
        '
        found = 0
        findLen = Len(findString)
        stringLen = Len(targetString)
        If stringLen >= findLen Then
            For i = 1 To stringLen - findLen + 1
                If Mid(targetString, i, findLen) = findString Then
                    found = i
                    Exit For
                End If
            Next i
        End If
        '
        Return found
    End Function

    Public Function RemoveTrailingSpaces(ByRef inString As String) As String
        '-------------------------------------------------------------------
        '--- Removes trailing spaces.
        '--- The string is returned unchanged if there is no trailing space,
        '-------------------------------------------------------------------
        Dim i As Integer
        Dim lastPos As Integer
        Dim thisLen As Integer
        '
        thisLen = Len(inString)
        lastPos = thisLen
        If thisLen <> 0 Then
            ' Walks back from the end while characters are spaces; only pSpace is removed, not
            ' tabs. "ab  " stops at b with lastPos 2, giving "ab", and an all-space string leaves
            ' lastPos 0, giving the empty string.
            For i = thisLen To 1 Step -1
                If Mid(inString, i, 1) = pSpace Then
                    lastPos = i - 1
                Else
                    Exit For
                End If
            Next i
        End If
        '
        If lastPos <> thisLen Then
            RemoveTrailingSpaces = Left(inString, lastPos)
        Else
            RemoveTrailingSpaces = inString
        End If
        '
    End Function

    Public Function rMin(ByRef a As Integer, ByRef b As Integer) As Integer
        '--- returns the lower of a and b:
        If a <= b Then
            Return a
        Else
            Return b
        End If
    End Function

    Public Function rMax(ByRef a As Integer, ByRef b As Integer) As Integer
        '--- returns the higher of the two:
        If a >= b Then
            Return a
        Else
            Return b
        End If
    End Function

    ''' <summary>
    ''' Clamps inLong into clipLow..clipHigh inclusive: with 0..10, 15 gives 10 and -3 gives 0. An
    ''' inverted range is reported through modBug.Bug and the input is returned unchanged.
    ''' </summary>
    Public Function lngClip(ByRef inLong As Integer, ByRef clipLow As Integer, ByRef clipHigh As Integer) As Integer
        Dim retVal As Integer
        '
        retVal = inLong
        If (clipLow > clipHigh) Then
            modBug.Bug("***** lngClip ERROR - inverted clip range ***** " & _
                       "inLong " & inLong & _
                       " clipLow " & clipLow & _
                       " clipHigh " & clipHigh)
            retVal = inLong    'no change
        ElseIf (inLong < clipLow) Then
            retVal = clipLow
        ElseIf (inLong > clipHigh) Then
            retVal = clipHigh
        Else
            '--- no change
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Same clamping rules as lngClip for Single values, including returning the input unchanged on
    ''' an inverted range.
    ''' </summary>
    Public Function sngClip(ByRef inSng As Single, ByRef clipLow As Single, ByRef clipHigh As Single) As Single
        Dim retVal As Single
        '
        retVal = inSng
        If (clipLow > clipHigh) Then
            modBug.Bug("***** dblClip ERROR - inverted clip range ***** " & _
                       "inSng " & inSng & _
                       " clipLow " & clipLow & _
                       " clipHigh " & clipHigh)
        ElseIf (inSng < clipLow) Then
            retVal = clipLow
        ElseIf (inSng > clipHigh) Then
            retVal = clipHigh
        Else
            '--- no change
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Double version of the same clamp; bounds are inclusive, so a value equal to clipHigh is
    ''' kept.
    ''' </summary>
    Public Function dblClip(ByRef inDbl As Double, ByRef clipLow As Double, ByRef clipHigh As Double) As Double
        Dim retVal As Double
        '
        retVal = inDbl
        If (clipLow > clipHigh) Then
            modBug.Bug("***** dblClip ERROR - inverted clip range ***** " & _
                       "inDbl " & inDbl & _
                       " clipLow " & clipLow & _
                       " clipHigh " & clipHigh)
        ElseIf (inDbl < clipLow) Then
            retVal = clipLow
        ElseIf (inDbl > clipHigh) Then
            retVal = clipHigh
        Else
            '--- no change
        End If
        Return retVal
    End Function

    Public Function intSign(ByRef intVal As Integer) As Integer
        '--- returns -1, 0, 1
        '--- use to get the direction of the number
        '--- can use with the divide to make proper direction of 1
        Dim retVal As Integer
        '
        If (intVal < 0) Then
            retVal = -1
        ElseIf (intVal = 0) Then
            retVal = 0
        Else
            retVal = 1
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Each color channel becomes 255 minus itself: (A 255, R 10, G 200, B 30) becomes (255, 245,
    ''' 55, 225).
    ''' </summary>
    Public Function InvertColor(cNormal As Color) As Color
        '--- Inverts the given color, keeping the same alpha value.

        Return Color.FromArgb(cNormal.A, 255 - cNormal.R, 255 - cNormal.G, 255 - cNormal.B)
    End Function

    ''' <summary>
    ''' Shows frmBuy modally over the main form, copies its iResult before disposing it, and returns
    ''' that value unchanged.
    ''' </summary>
    Public Function DoHelpBuy() As Integer
        Dim buyDialog As frmBuy
        Dim iResult As Integer

        buyDialog = New frmBuy
        buyDialog.ShowDialog(ModGlobals.fMainForm)
        iResult = buyDialog.iResult
        buyDialog.Dispose()
        If iResult = 1 Then
        End If
        Return iResult
    End Function

    ''' <summary>
    ''' A bXA above zero hides the main form before the dialog. After frmTitle closes, an iResult of
    ''' 1 with a stored name and serial starts activation, or deactivation when RwCpReturn is not
    ''' negative.
    ''' </summary>
    Public Sub DoHelpActivate(Optional ByVal bXA As Integer = 0)
        Dim regDialog As frmTitle
        Dim iResult As Integer

        regDialog = New frmTitle
        If bXA > 0 Then
            ModGlobals.fMainForm.Visible = False
        End If
        regDialog.SetupAll()
        regDialog.ShowDialog(ModGlobals.fMainForm)
        iResult = regDialog.iResult
        regDialog.Dispose()
        ' When already activated, the choice is confirmed first: MsgBox returns 1 for OK and 2 for
        ' Cancel, so Cancel replaces iResult with 2 and the next test fails.
        If RwCpReturn >= 0 And iResult = 1 And ModGlobals.LastUserName.Length <> 0 And ModGlobals.LastUserSerial.Length <> 0 Then
            iResult = MsgBox("Are you sure you wish to DEACTIVATE AgendaPrep ON THIS COMPUTER?", _
                             MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, _
                             "DEACTIVATE AgendaPrep™ Confirmation")
        End If
        If iResult = 1 And ModGlobals.LastUserName.Length <> 0 And ModGlobals.LastUserSerial.Length <> 0 Then
            ' Name and serial go into the first two spare slots before RwPre runs; RwPre then
            ' reads them from ModGlobals to post to the server.
            RWSet(RWCP_SPARE1, ModGlobals.LastUserName)
            RWSet(RWCP_SPARE2, ModGlobals.LastUserSerial)
            If RwCpReturn < 0 Then
                MsgBox("AgendaPrep must exit to complete the activation.")
            Else
                MsgBox("AgendaPrep must exit to complete the deactivation.")
            End If
            ' Setting both filters to 1 before closing keeps RWChecker from reopening this dialog.
            ' The activation or deactivation itself runs inside RwPre, and the main form then
            ' closes.
            ModGlobals.FilterXT = 1
            ModGlobals.FilterXA = 1
            RwPre()
            ModGlobals.fMainForm.Close()
        ElseIf bXA = 1 Then
            ModGlobals.FilterXA = 1
            RwPre()
            ModGlobals.fMainForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads three WMI values and stores each in its RWSet slot: the computer name from
    ''' Win32_Processor, the processor ID, and the base board serial number. A value WMI cannot
    ''' supply is stored as the empty string returned by GetSystemInfoItem.
    ''' </summary>
    Public Sub SetupSystemInfo(ByVal r As Integer)
        Dim cpuID As String
        Dim hwName As String
        Dim hwType As String
        Dim tempID As String

        '*** Computer Name ***'
        hwType = "Win32_Processor"
        hwName = "SystemName"
        tempID = GetSystemInfoItem(hwType, hwName)
        RWSet(RWCP_SYSTEM, tempID)

        '*** Processor ID ***'
        hwType = "Win32_Processor"
        hwName = "ProcessorId"
        cpuID = GetSystemInfoItem(hwType, hwName)
        RWSet(RWCP_ID, cpuID)

        '*** System Serial # ***'
        hwType = "Win32_BaseBoard"
        hwName = "SerialNumber"
        tempID = GetSystemInfoItem(hwType, hwName)
        RWSet(RWCP_SN, tempID)

        If r < 0 Then

        End If
    End Sub

    ''' <summary>
    ''' Runs "select * from sGroup" and collects every non-empty property as a name-to-string entry.
    ''' Entries are keyed by property name alone, so a second instance of the same class makes
    ''' Hashtable.Add throw ArgumentException. The Catch reports it through RWErr, and the table
    ''' returns with what was gathered so far.
    ''' </summary>
    Public Function GetSystemInfoGroup(ByVal sGroup As String) As Hashtable
        Dim colObjects As Hashtable = New Hashtable
        Dim searcher As ManagementObjectSearcher = _
            New ManagementObjectSearcher("select * from " & sGroup)

        Try
            For Each queryObj As ManagementObject In searcher.Get
                ' An instance with no properties ends the whole scan through lExit, returning the
                ' entries already collected.
                If queryObj.Properties.Count <= 0 Then
                    Bugp(16384, "MultiGetSystemInfo " & sGroup & ": No Information Available")
                    GoTo lExit
                End If
                For Each myProperty As PropertyData In queryObj.Properties
                    Dim sKey As String = myProperty.Name
                    Dim sValue As String = ""

                    If Not myProperty.Value Is Nothing Then
                        If myProperty.Value.ToString() <> "" Then
                            sValue = myProperty.Value.ToString()
                            colObjects.Add(sKey, sValue)
                            Bugp(16384, "MultiGetSystemInfo " & sGroup & ": " & sKey & " = " & sValue)
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            RWErr("Exception:" & vbCrLf & ex.Message)
        End Try
lExit:
        Return colObjects
    End Function

    ''' <summary>
    ''' Runs "select sKey from sGroup" and returns the property's text, or the empty string when no
    ''' instance gives a non-empty value. Every instance is visited and a later non-empty value
    ''' overwrites an earlier one, so on a machine with two processors the second one's value is
    ''' returned.
    ''' </summary>
    Public Function GetSystemInfoItem(ByVal sGroup As String, ByVal sKey As String) As String
        Dim sResult As String = ""
        Dim SQL As String
        Dim searcher As ManagementObjectSearcher

        SQL = "select " & sKey & " from " & sGroup
        searcher = New ManagementObjectSearcher(SQL)

        Try
            For Each queryObj As ManagementObject In searcher.Get
                If queryObj.Properties.Count <= 0 Then
                    Return sResult
                End If
                For Each myProperty As PropertyData In queryObj.Properties
                    Dim mKey As String = myProperty.Name
                    If mKey = sKey Then
                        If Not myProperty.Value Is Nothing Then
                            If myProperty.Value.ToString() <> "" Then
                                sResult = myProperty.Value.ToString()
                            End If
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            ' Any WMI failure, such as an unknown class or property name, is reported through
            ' RWErr and yields the empty string.
            RWErr("Exception:" & vbCrLf & ex.Message)
            Return ""
        End Try

        Return sResult
    End Function

    ''' <summary>
    ''' Called periodically; returns the cached activation result, refreshing it only when more than
    ''' one minute has passed since the last refresh. While that result is negative, it runs the
    ''' trial check on each call.
    ''' </summary>
    Public Function RWChecker() As Integer
        Dim tsCheck As TimeSpan = Date.Now - dtLastCheck
        Dim tsCheck1 As New TimeSpan(0, 1, 0)

        ' RWTitle(4) and RWTitle(5) run before RWGet, and dtLastCheck is reset only afterwards, so
        ' the next refresh waits another minute from now.
        If tsCheck > tsCheck1 Then
            RWTitle(4)
            RWTitle(5)
            RwCpReturn = RWGet()
            dtLastCheck = Date.Now
        End If
        If RwCpReturn < 0 Then
            RwTitleTS()
        End If
        ' Triggers once: DoHelpActivate with bXA 1 always sets FilterXA to 1 on its way out, so
        ' later calls skip this even while FilterXT stays 1.
        If RwCpReturn < 0 And ModGlobals.FilterXT = 1 And ModGlobals.FilterXA = 0 Then
            DoHelpActivate(ModGlobals.FilterXT)
        End If
        Return RwCpReturn
    End Function

    ''' <summary>
    ''' Compares the seconds left stored in the FilterTF/FilterTN pair with the seconds left by the
    ''' clock (FilterTS minus the time since dtAppStart), and acts only when the two differ. It
    ''' resets the pair to zero and sets FilterXT to 1. It then restores the pair to the clock value
    ''' and clears FilterXT when the stored pair was consistent and positive and time remains.
    ''' </summary>
    Public Sub RwTitleTS()
        ' Both decode to the stored seconds left; for a consistent pair, iSecRemain1 equals
        ' iSecRemain2.
        Dim iSecRemain1 As Integer = ModGlobals.FilterTF - RWCP_FIBO
        Dim iSecRemain2 As Integer = ModGlobals.FilterTN + RWCP_NACCI
        Dim iRemainSeconds As Integer
        Dim tsElapsed As TimeSpan = Date.Now - dtAppStart
        Dim s As String

        ' Worked example: FilterTS of 3600 s and 100 s since start give 3500. If the stored pair
        ' was FilterTF 5413, FilterTN -5988 (3501 left), the values differ and the pair is
        ' consistent and positive. The pair therefore becomes 5412 and -5989, and FilterXT returns
        ' to 0.
        iRemainSeconds = CInt(ModGlobals.FilterTS.TotalSeconds) - CInt(tsElapsed.TotalSeconds)
        ' Within the same second the values match and nothing is done, including no save.
        If iRemainSeconds <> iSecRemain1 Then
            '--- STORED SECRETS TAMPERED
            ModGlobals.FilterTF = RWCP_FIBO
            ModGlobals.FilterTN = -RWCP_NACCI
            ModGlobals.FilterXT = 1
            ' A pair that is inconsistent, or at zero or below, keeps the reset values and
            ' FilterXT 1.
            If iSecRemain1 = iSecRemain2 And iSecRemain1 > 0 Then
                '--- UPDATE TESTED WHEN RWGET WAS TESTED
                If iRemainSeconds > 0 Then
                    ModGlobals.FilterTF = iRemainSeconds + RWCP_FIBO
                    ModGlobals.FilterTN = iRemainSeconds - RWCP_NACCI
                    If tsElapsed < ModGlobals.FilterTS Then
                        ModGlobals.FilterXT = 0
                    Else
                        If RwCpBug Then
                            s = "RwTitleTS remain less:  tsElapsed " & tsElapsed.ToString & _
                                " FilterTS " & ModGlobals.FilterTS.ToString
                            RWBug(s)
                        End If
                    End If
                Else
                    If RwCpBug Then
                        s = "RwTitleTS err:  iRemainSeconds " & iRemainSeconds
                        RWBug(s)
                    End If
                End If
            Else
                '--- IF NOT 0 TS AT WHEN RWGET WAS TESTED,
                '--- NOT A FRESH REINSTALL OR FIRST IN > 60 SEC. BAD RUN.
                If RwCpBug Then
                    s = "RwTitleTS bad timing:  iRemainSeconds " & iRemainSeconds & _
                        " iSecRemain1 " & iSecRemain1 & _
                        " iSecRemain2 " & iSecRemain2
                    RWBug(s)
                End If
            End If
            If RwCpBug AndAlso ModGlobals.FilterXT = 1 Then
                s = "RwTitleTS Exit Set:  iRemainSeconds " & iRemainSeconds & _
                    " iSecRemain1 " & iSecRemain1 & _
                    " FilterXA " & ModGlobals.FilterXA
                RWErr(s)
            End If
            ' Saves when access is being cut off, and otherwise on every tenth second. At 3500
            ' left, 3500 Mod 10 is 0 so the pair is written; at 3499 it is not.
            If ModGlobals.FilterXT = 1 Or iRemainSeconds Mod 10 = 0 Then
                SaveTSSettings()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the trial pair from three copies: the registry entry under the application title,
    ''' Title.txt in ResourcePath, and Title.txt in its Font folder. The pair starts as the reset
    ''' value for zero seconds. It takes the ResourcePath file's values only when that file holds a
    ''' consistent positive pair and either all three copies agree, or the registry pair has a zero
    ''' and the Font copy is absent.
    ''' </summary>
    Public Sub GetTSSettings()
        Dim iFilterTF1, iFilterTN1 As Integer
        Dim iFilterTF2, iFilterTN2 As Integer
        Dim iFilterTF3, iFilterTN3 As Integer
        Dim bFound2, bFound3 As Boolean
        Dim bValid1, bValid2, bValid3 As Boolean
        Dim bValid As Boolean
        Dim bValidMatch, bValidMatch1, bValidMatch2 As Boolean
        Dim bValidW10 As Boolean

        'Try Registry
        iFilterTF1 = GetSetting(My.Application.Info.Title, "Settings", "FilterTF", 0)
        iFilterTN1 = GetSetting(My.Application.Info.Title, "Settings", "FilterTN", 0)
        ' bValid only checks that both registry values are nonzero; it feeds the bValidW10 case
        ' below.
        bValid = (iFilterTF1 <> 0) And (iFilterTN1 <> 0)
        bValid1 = (iFilterTF1 <> 0) And (iFilterTN1 <> 0) And _
        iFilterTF1 - RWCP_FIBO = iFilterTN1 + RWCP_NACCI _
        And iFilterTF1 - RWCP_FIBO > 0

        'Try resource path Title.txt
        iFilterTF2 = 0
        iFilterTN2 = 0
        Dim sFilterFile As String = ModGlobals.ResourcePath & IO.Path.DirectorySeparatorChar & "Title.txt"
        bFound2 = IO.File.Exists(sFilterFile)
        If IO.File.Exists(sFilterFile) Then
            Dim sData As String = IO.File.ReadAllText(sFilterFile)
            ' Values are split on single spaces. A trailing newline still parses because
            ' Integer.TryParse allows surrounding white space, but two spaces between the numbers
            ' leave an empty second token and zero both values.
            Dim sBits() As String = sData.Split(" ")
            If sBits.Length >= 2 Then
                ' Or evaluates both TryParse calls; if either fails, both values are zeroed so a
                ' half-read pair is never kept.
                If Not Integer.TryParse(sBits(0), iFilterTF2) Or _
                Not Integer.TryParse(sBits(1), iFilterTN2) Then
                    iFilterTF2 = 0
                    iFilterTN2 = 0
                End If
            End If
        End If
        ' Valid means found, both values nonzero, consistent and positive: "5412 -5989" passes as
        ' 3500 seconds.
        bValid2 = bFound2 And Not iFilterTF2 = 0 And Not iFilterTN2 = 0 _
        And iFilterTF2 - RWCP_FIBO = iFilterTN2 + RWCP_NACCI _
        And iFilterTF2 - RWCP_FIBO > 0


        'Try Installed AgendaPrep-6.2\Font\Title.txt
        iFilterTF3 = 0
        iFilterTN3 = 0
        sFilterFile = ModGlobals.ResourcePath & "\Font\Title.txt"
        bFound3 = IO.File.Exists(sFilterFile)
        If bFound3 Then
            Dim sData As String = IO.File.ReadAllText(sFilterFile)
            Dim sBits() As String = sData.Split(" ")
            If sBits.Length >= 2 Then
                If Not Integer.TryParse(sBits(0), iFilterTF3) Or _
                Not Integer.TryParse(sBits(1), iFilterTN3) Then
                    iFilterTF3 = 0
                    iFilterTN3 = 0
                End If
            End If
        End If
        bValid3 = bFound3 And (Not iFilterTF3 = 0 And Not iFilterTN3 = 0) _
        And iFilterTF3 - RWCP_FIBO = iFilterTN3 + RWCP_NACCI _
        And iFilterTF3 - RWCP_FIBO > 0

        'validity checks
        bValidMatch1 = (iFilterTF1 = iFilterTF2) And (iFilterTN1 = iFilterTN2)
        ' The registry must equal the ResourcePath file, and the Font file must equal it too. Any
        ' difference forces the reset pair unless the bValidW10 case applies.
        bValidMatch2 = (iFilterTF3 = iFilterTF2) And (iFilterTN3 = iFilterTN2)
        bValidMatch = bValidMatch1 And bValidMatch2

        'W10 insurance
        bValidW10 = bValid2 And Not bValid And Not bFound3
        '
        ModGlobals.FilterTF = RWCP_FIBO
        ModGlobals.FilterTN = -RWCP_NACCI
        ' Example: no registry entry, a ResourcePath file holding "5412 -5989" and no Font file
        ' give the bValidW10 case, loading 3500 seconds.
        If (bValid2 And bValidMatch) Or bValidW10 Then
            ModGlobals.FilterTF = iFilterTF2
            ModGlobals.FilterTN = iFilterTN2
        End If
    End Sub

    ''' <summary>
    ''' Writes the current pair to the registry and, as "FilterTF FilterTN" with one space, to both
    ''' Title.txt files, the form GetTSSettings reads back. File errors are not caught here and
    ''' reach the caller.
    ''' </summary>
    Public Sub SaveTSSettings()
        Dim sTFTN As String

        SaveSetting(My.Application.Info.Title, "Settings", "FilterTF", ModGlobals.FilterTF)
        SaveSetting(My.Application.Info.Title, "Settings", "FilterTN", ModGlobals.FilterTN)

        sTFTN = ModGlobals.FilterTF & " " & ModGlobals.FilterTN
        IO.File.WriteAllText(ModGlobals.ResourcePath & IO.Path.DirectorySeparatorChar & "Title.txt", sTFTN)

        Dim sResPath As String = ModGlobals.ResourcePath & IO.Path.DirectorySeparatorChar & "Font"
        IO.File.WriteAllText(sResPath & IO.Path.DirectorySeparatorChar & "Title.txt", sTFTN)
    End Sub

    ''' <summary>
    ''' Runs its body once per session when RwCpSet is 1; a zero iFibo shows it has not yet run.
    ''' With no activation but a stored name and serial, it asks the server to validate. When
    ''' activated, it first needs RwMayReset(RWCP_NACCI) to return RWCP_FIBO, then asks the server
    ''' to invalidate.
    ''' </summary>
    Public Sub RwPre()
        If RwCpBug Then
            RWBug("RwPre:  RwCpReturn " & RwCpReturn & _
                  " RwCpSet " & RwCpSet & _
                  " iFibo " & iFibo)
        End If
        If RwCpSet = 1 And iFibo = 0 Then
            iFibo = RWCP_NACCI
            iNacci = RWCP_FIBO
            If RwCpReturn = -1 And ModGlobals.LastUserName.Length = 0 Or ModGlobals.LastUserSerial.Length = 0 Then
                ModGlobals.LastUserName = ""
                ModGlobals.LastUserSerial = ""
            ElseIf RwCpReturn = -1 And ModGlobals.LastUserName.Length <> 0 And ModGlobals.LastUserSerial.Length <> 0 Then
                RwPre1()
            ElseIf RwCpReturn >= 0 Then
                If modGarriNixLib.RwMayReset(RWCP_NACCI) = RWCP_FIBO Then
                    RwPre1()
                    ' Deactivation counts as done only if RwPre1 read back the pair RWCP_FIBO,
                    ' RWCP_NACCI; a failed request leaves the swapped seed values and shows the
                    ' message.
                    If iFibo <> RWCP_FIBO Or iNacci <> RWCP_NACCI Then
                        MsgBox("Activation was not removed. Check Internet Connection.")
                    End If
                Else
                    MsgBox("Incorrect Activation was not removed.")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posts the stored user name and serial as form fields f1 and f2, then reads the reply. It
    ''' posts to the invalidate address when RwCpReturn is not negative and to the validate address
    ''' otherwise. When the reply's first line has exactly two space-separated tokens, they become
    ''' iFibo and iNacci.
    ''' </summary>
    Public Sub RwPre1()
        Dim sr As System.IO.StreamReader
        Dim sData As String = ""
        Dim sRemoteFile As String = ""
        Dim byteArray() As Byte
        Dim encoder As System.Text.ASCIIEncoding
        Dim request As System.Net.HttpWebRequest = Nothing
        Dim response As System.Net.WebResponse = Nothing
        Dim dataStream As System.IO.Stream
        Dim sMsgs() As String
        Dim sBits() As String

        Try
            Dim sPostData As String
            sData = "&f1=" & ModGlobals.LastUserName & "&f2=" & ModGlobals.LastUserSerial
            sRemoteFile = ""
            If RwCpBug Then RWBug("RwPre1 Entry")
            If RwCpReturn >= 0 Then
                sRemoteFile = "http://activation.example/invalidate.php"
            Else
                sRemoteFile = "http://activation.example/validate.php"
            End If

            Dim status As String = Nothing
            sr = Nothing
            request = Nothing
            response = Nothing
            request = System.Net.WebRequest.Create(sRemoteFile)
            ' Set the Method property of the request to POST.
            request.Method = "POST"
            If sData.Length > 0 Then
                sPostData = sData
                encoder = New System.Text.ASCIIEncoding()
                byteArray = encoder.GetBytes(sData)
                request.ContentType = "application/x-www-form-urlencoded"
                request.ContentLength = byteArray.Length
                dataStream = request.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
            Else
                request.ContentType = "application/x-www-form-urlencoded"
            End If
            ' GetResponse throws on a network failure or an HTTP error status; the Catch reports
            ' it through RWErr, and iFibo and iNacci keep their previous values.
            response = request.GetResponse()
            sr = New System.IO.StreamReader(response.GetResponseStream())
            status = sr.ReadToEnd()
            If RwCpBug Then
                RWBug("RwPre1 Response: " & Chr(nQuote) & status & Chr(nQuote))
            End If
            ' Trim drops surrounding white space, including a final newline; only the first
            ' LF-separated line is used.
            status = status.Trim
            If status.Length > 0 Then
                sMsgs = status.Split(Chr(nLF))
                If sMsgs.Length > 0 Then
                    sBits = sMsgs(0).Split(" ")
                    If sBits.Length = 2 Then
                        ' CInt throws on a non-numeric token, which also lands in the Catch; iFibo
                        ' may already have changed if only the second token fails.
                        iFibo = CInt(sBits(0))
                        iNacci = CInt(sBits(1))
                    End If
                End If
            End If
        Catch ex As Exception
            RWErr("RwPre1 Exception: " & vbCrLf & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores iFibo and iNacci as text in the last two spare slots when still not activated and
    ''' iFibo is positive. Since RwPre seeds iFibo with RWCP_NACCI, that holds after RwPre has run
    ''' even when no reply was read.
    ''' </summary>
    Public Sub RwRe()
        If RwCpReturn = -1 And RwCpSet = 1 And iFibo > 0 Then
            RWSet(RWCP_SPARE3, "" & iFibo)
            RWSet(RWCP_SPARE4, "" & iNacci)
        End If
    End Sub

End Module
