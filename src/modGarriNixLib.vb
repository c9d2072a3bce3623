Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module modGarriNixLib
	'-------------------------------------------------------------------------------
	' Name:		GarriNixLib.bas
	' Descrip:  Supports VB access from GarriNixAcc.
	'-------------------------------------------------------------------------------

    Sub MenuBox(ByRef msg As String)

    End Sub

	'define common returns
	Public Const RWOK As Integer = 0
	Public Const RWERROR As Integer = -1
	
	'******************************************************************************
	'access module variables
	Public BugSwitch As Integer
	Public bugMask As Integer

	'******************************************************************************************
	'rwinit.rc

	Public Const MSG_INIT_STR As String = "1234567891123456789212345678931234567894123456789512345678961234567897123456789812345678991234567890123456789112345678921234567" ' initialize this message size
	''' <summary>
	''' 260 characters, the Windows MAX_PATH length. The digit at every tenth position counts the
	''' tens, so the length can be read off the string.
	''' </summary>
	Public Const PATH_INIT_STR As String = "12345678911234567892123456789312345678941234567895123456789612345678971234567898123456789912345678901234567891123456789212345678931234567894123456789512345678961234567897123456789812345678991234567890123456789112345678921234567893123456789412345678951234567896" ' initialize this path string size
	''' <summary>
	''' Same 127-character text as MSG_INIT_STR. The length sets how much room the string offers
	''' when it is passed as a buffer.
	''' </summary>
	Public Const str128 As String = "1234567891123456789212345678931234567894123456789512345678961234567897123456789812345678991234567890123456789112345678921234567" ' initialize this message size

	'******************************************************************************************
	'rwdevice.h

    ' device state
    Public Const DEVICE_OFFLINE As Short = -1 ' be sure to set boOnline false for consistency
    ''' <summary>
    ''' Device states run from -1 to 3. Only DEVICE_OFFLINE is negative.
    ''' </summary>
    Public Const DEVICE_INIT As Short = 0
    Public Const DEVICE_READY As Short = 1
    Public Const DEVICE_OPEN As Short = 2
    Public Const DEVICE_ERR As Short = 3

	'******************************************************************************************
	'Hardware transport control defines:
	'******************************************************************************************
	'TRAN_REV is to indicate the direction of the playback
	Public Const TRAN_REV As Short = 32
	
	Public Const TRAN_OFF As Short = -1
	Public Const TRAN_STOP As Short = 0
	
	Public Const TRAN_PAUSE As Short = 1
	Public Const TRAN_PLAY As Short = 2
	Public Const TRAN_STEP As Short = 3 'single step tape
	
	Public Const TRAN_FAST As Short = 4
	Public Const TRAN_SKIP As Short = 5 'fast forward VTC's selection
	
    '-------------------------------------------------------------------------------
    'in log.h
    '-------------------------------------------------------------------------------

    ' bug mask's
    Public Const BugMsgBox As Short = 1 ' not implemented in rushin
    Public Const BugToFile As Short = 1 ' output bug to file
    Public Const BugTime As Short = 1 ' output with date and time field
    ''' <summary>
    ''' BUG_LEVEL_MASK Or BUG_PKG_MASK, so &amp;H7FFF. Bit 15 stays clear, which keeps the shifted
    ''' library mask positive (&amp;H7FFF0000).
    ''' </summary>
    Public Const BUG_MASK As Integer = &H7FFF ' mask of rush library bug header bits
    Public Const BUG_LEVEL_MASK As Integer = &H7000 ' mask of bug level
    Public Const BUG_PKG_MASK As Integer = &HFFF ' package mask (12 bits)

    ' subsystem/package debugger levels
    Public Const BUG_NONE As Integer = &H0
    ''' <summary>
    ''' Levels are numbers 0 to 6 in bits 12-14, not flags: BUG_VERBOSE (&amp;H3000) has the same
    ''' bits as BUG_ERR Or BUG_NORMAL. Compare the value masked with BUG_LEVEL_MASK rather than
    ''' testing bits.
    ''' </summary>
    Public Const BUG_ERR As Integer = &H1000
    Public Const BUG_NORMAL As Integer = &H2000
    Public Const BUG_VERBOSE As Integer = &H3000
    Public Const BUG_VVERBOSE As Integer = &H4000
    Public Const BUG_VVVERBOSE As Integer = &H5000
    Public Const BUG_V6VERBOSE As Integer = &H6000

    ' package id
    Public Const BUG_PKG_DEFAULT As Integer = &H1
    Public Const BUG_P1 As Integer = &H2 ' show sending and receiving messages, script and device
    Public Const BUG_P2 As Integer = &H4
    Public Const BUG_P3 As Integer = &H8
    Public Const BUG_P4 As Integer = &H10
    Public Const BUG_P5 As Integer = &H20
    Public Const BUG_P6 As Integer = &H40
    Public Const BUG_P7 As Integer = &H80
    Public Const BUG_P8 As Integer = &H100
    Public Const BUG_P9 As Integer = &H200
    Public Const BUG_P10 As Integer = &H400
    Public Const BUG_P11 As Integer = &H800

    'Note: new ones creating combinations of level and package id

    Public Const BUG_LIB_MASK As Integer = BUG_MASK << 16

    ' subsystem/package debugger levels
    Public Const BUG_LIB_LEVEL_MASK As Integer = BUG_LEVEL_MASK << 16 'mask of bug level
    Public Const BUG_LIB_PKG_MASK As Integer = BUG_PKG_MASK << 16 'package mask (12 bits)

    ' subsystem/package debugger levels
    Public Const BUG_LIB_NONE As Integer = &H0
    ''' <summary>
    ''' The library settings use the same layout shifted into the upper 16 bits, e.g. BUG_LIB_ERR is
    ''' &amp;H10000000. Application and library settings can then share one Integer.
    ''' </summary>
    Public Const BUG_LIB_ERR As Integer = BUG_ERR << 16
    Public Const BUG_LIB_NORMAL As Integer = BUG_NORMAL << 16
    Public Const BUG_LIB_VERBOSE As Integer = BUG_VERBOSE << 16
    Public Const BUG_LIB_VVERBOSE As Integer = BUG_VVERBOSE << 16
    Public Const BUG_LIB_VVVERBOSE As Integer = BUG_VVVERBOSE << 16
    Public Const BUG_LIB_V6VERBOSE As Integer = BUG_V6VERBOSE << 16

    ' package id
    Public Const BUG_LIB_PKG_DEFAULT As Integer = &H10000
    ''' <summary>
    ''' Each package id is one bit, so ids can be OR'd together. BUG_LIB_UTIL equals BUG_P1 &lt;&lt;
    ''' 16.
    ''' </summary>
    Public Const BUG_LIB_UTIL As Integer = &H20000
    Public Const BUG_LIB_CMD As Integer = &H40000
    Public Const BUG_LIB_DEV As Integer = &H80000
    Public Const BUG_LIB_P4 As Integer = &H100000
    Public Const BUG_LIB_P5 As Integer = &H200000
    Public Const BUG_LIB_P6 As Integer = &H400000
    Public Const BUG_LIB_P7 As Integer = &H800000
    Public Const BUG_LIB_P8 As Integer = &H1000000
    Public Const BUG_LIB_P9 As Integer = &H2000000
    Public Const BUG_LIB_P10 As Integer = &H4000000
    Public Const BUG_LIB_P11 As Integer = &H8000000

    ' breakpoint settings
    Public Const BUG_DEFAULT As Integer = BUG_NORMAL Or BUG_PKG_DEFAULT
    ''' <summary>
    ''' BUG_DEFAULT is &amp;H2001 (normal level, default package), and this one is &amp;H1001.
    ''' </summary>
    Public Const BUG_ERR_DEFAULT As Integer = BUG_ERR Or BUG_PKG_DEFAULT
    Public Const BUG_LIB_DEFAULT As Integer = BUG_LIB_NORMAL Or BUG_LIB_PKG_DEFAULT
    Public Const BUG_LIB_ERR_DEFAULT As Integer = BUG_LIB_ERR Or BUG_LIB_PKG_DEFAULT

    ''' <summary>
    ''' Combines to &amp;H4FFF4FFF: very verbose level with every package bit, in both the
    ''' application half and the library half.
    ''' </summary>
    Public Const BUG_CMD_MANUAL As Integer = BUG_LIB_VVERBOSE Or BUG_LIB_PKG_MASK Or _
        BUG_VVERBOSE Or BUG_PKG_MASK

    '-------------------------------------------------------------------------------
    'declaration for rushin
    '-------------------------------------------------------------------------------

    Public Declare Function RWAccStart Lib "GarriNixAcc.dll" Alias "RWAccStart" ( _
            ByVal appName As String, ByVal keyName As String, _
            ByVal resPath As String, ByVal setPath As String, _
            ByVal BugSwitch As Integer) As Integer

    Public Declare Function RWAccStop Lib "GarriNixAcc.dll" Alias "RWAccStop" () As Integer

    ''' <summary>
    ''' Declare without a charset marshals String arguments as ANSI. The RWDo* functions below
    ''' instead take UTF-16 bytes.
    ''' </summary>
    Public Declare Function RWFrameToTimecode Lib "GarriNixAcc.dll" _
            (ByVal in_lFrame As Integer, ByVal io_sTimecode As String, ByVal iFormat As Integer) As Integer

    Public Declare Function RWTimecodeToFrame Lib "GarriNixAcc.dll" _
            (ByVal io_sTimecode As String, ByVal iFormat As Integer) As Integer

    Public Declare Sub RWSet Lib "GarriNixAcc.dll" Alias "RWSet" (ByVal index As Integer, ByVal sStr As String)
    Public Declare Function RWGet Lib "GarriNixAcc.dll" Alias "RWGet" () As Integer
    Public Declare Sub RWReset Lib "GarriNixAcc.dll" Alias "RWReset" ()
    Public Declare Sub RWTitle Lib "GarriNixAcc.dll" (ByVal index As Integer)
    Public Declare Function RwMayReset Lib "GarriNixAcc.dll" (ByVal index As Integer) As Integer

    Public Declare Function RWGetAppDataFolder Lib "GarriNixAcc.dll" (ByVal path As String) As Integer

    '-------------------------------------------------------------------------------
    'declaration for bug macroes
    '-------------------------------------------------------------------------------

    Public Declare Function RWBug Lib "GarriNixAcc.dll" (ByVal msg As String) As Integer
    Public Declare Function RWBugp Lib "GarriNixAcc.dll" (ByVal package As Integer, ByVal msg As String) As Integer
    Public Declare Function RWErr Lib "GarriNixAcc.dll" (ByVal msg As String) As Integer
    Public Declare Function RWErrp Lib "GarriNixAcc.dll" (ByVal package As Integer, ByVal msg As String) As Integer

    '-------------------------------------------------------------------------------
    'Applicaiton process control
    '-------------------------------------------------------------------------------
    Public Declare Function RWDoExecuteOpen Lib "GarriNixAcc.dll" (ByVal sCommand() As Byte) As Integer
    Public Declare Function RWDoExecuteExplore Lib "GarriNixAcc.dll" (ByVal sPath() As Byte) As Integer
    Public Declare Function RWDoExecute Lib "GarriNixAcc.dll" Alias "RWDoExecute" _
                    (ByVal sCommand() As Byte, ByVal sParms() As Byte, ByVal sPath() As Byte) As Integer


    '-------------------------------------------------------------------------------
    'Serial port status
    '-------------------------------------------------------------------------------
    Public Declare Function GetComPortStatus Lib "GarriNixAcc.dll" Alias "RWGetComPortStatus" _
            (ByVal portNumber As Integer) As Integer


    '-------------------------------------------------------------------------------
    'test execute
    '-------------------------------------------------------------------------------
    Public Declare Function RWTest Lib "GarriNixAcc.dll" Alias "RWTest" _
        (ByVal sel As String) As Integer


    '-------------------------------------------------------------------------------
    'Subs and functions
    '-------------------------------------------------------------------------------

    Public sPathInvalidChar() As Char = CType("\/:*?" & pQuote() & "<>|", Char())

    ''' <summary>
    ''' Always returns 8 upper-case hex digits, high byte first, e.g. 255 gives "000000FF" and
    ''' &amp;H1234 gives "00001234".
    ''' </summary>
    Function HexString(ByVal iValue As Integer) As String
        Dim sHex As String = ""
        Dim bBytes(3) As Byte

        ' The And &HFF keeps only the low byte after each arithmetic shift, so CByte never
        ' overflows and negative values give their two's-complement digits, e.g. -2 gives
        ' "FFFFFFFE".
        bBytes(0) = CByte((iValue >> 24) And &HFF) 'High byte
        bBytes(1) = CByte((iValue >> 16) And &HFF)
        bBytes(2) = CByte((iValue >> 8) And &HFF)
        bBytes(3) = CByte((iValue) And &HFF)
        For Each bByte As Byte In bBytes
            sHex &= bByte.ToString("X2")
        Next

        Return sHex
    End Function

    'Remove invalid characters from a path.
    'Parameters: sPath - (IN) Path to remove invalid characters from. 
    'Return: the path with invalid characters removed.
    Function JustifyFilenameChars(ByRef sPath As String) As String
        ' An empty path comes back unchanged. A Nothing path throws here. The argument itself is
        ' never modified, even though it is passed ByRef.
        If sPath.Length = 0 Then Return sPath

        Dim sChange As String
        Dim cCharacter As Char
        Dim bSafe As Boolean
        Dim iSrcIdx As Integer
        Dim iValidCharIdx As Integer

        sChange = ""
        ' Only the characters listed in sPathInvalidChar are dropped and all others keep their
        ' order, e.g. "a:b?.txt" becomes "ab.txt".
        For iSrcIdx = 0 To sPath.Length - 1
            cCharacter = sPath.Chars(iSrcIdx) 'get current character of sPath
            bSafe = True 'Look through invalid character array to see if is one
            'If found an invalid character, don't add it to sChange
            'Only add good characters
            For iValidCharIdx = 0 To UBound(sPathInvalidChar)
                'If we have invalid character thats in sPath don't add it
                If (cCharacter = sPathInvalidChar(iValidCharIdx)) Then
                    ' One match is enough to reject the character, so the rest of the list is
                    ' skipped.
                    bSafe = False 'invalid character so don't add it
                    Exit For
                End If
            Next iValidCharIdx

            'add if character is ok
            If (bSafe = True) Then
                sChange &= cCharacter
            End If
        Next iSrcIdx

        Return sChange 'return Changeed string
    End Function

    Public Function RWExecuteOpen(ByVal sPath As String) As Integer
        Dim sCommand() As Byte
        Dim iReturn As Integer

        ' Unicode encoding gives UTF-16LE: two bytes per character with no byte order mark. The
        ' library receives a pointer to the first byte.
        sCommand = System.Text.Encoding.Unicode.GetBytes(sPath)
        iReturn = RWDoExecuteOpen(sCommand)

        Return (iReturn)
    End Function

    Public Function RWExecuteExplore(ByVal sPath As String) As Integer
        Dim sCommand() As Byte

        sCommand = System.Text.Encoding.Unicode.GetBytes(sPath)
        RWExecuteExplore = RWDoExecuteExplore(sCommand)

    End Function

    Public Function RWExecute(ByVal sCommand As String, ByVal sParms As String, ByVal sPath As String) As Integer
        Dim byCommand() As Byte
        Dim byParms() As Byte
        Dim byPath() As Byte

        byCommand = System.Text.Encoding.Unicode.GetBytes(sCommand)
        ' Every argument must be non-Nothing because GetBytes throws on Nothing. Pass "" when
        ' there are no parameters.
        byParms = System.Text.Encoding.Unicode.GetBytes(sParms)
        byPath = System.Text.Encoding.Unicode.GetBytes(sPath)
        RWExecute = RWDoExecute(byCommand, byParms, byPath)

    End Function


End Module
