Module modBug
    '
    ' modBug -- Consolidated all the BugXXX flags into one module.  The
    ' purpose is to allow some debug code to execute both in the integrated development
    ' environment ('IDE') and in the compiled code.
    '
    ' Arbitrary debug internal event handling trace switches
    ' Declare these here to avoid duplicating in all modules
    Public Const bDiags As Boolean = True

    ' Event message bug
    Public Const BUG_EVENT As Integer = &H3002
    ''' <summary>
    ''' The V and VV variants raise the top hex digit from 3 to 4 to 5.
    ''' </summary>
    Public Const BUG_VEVENT As Integer = &H4002
    Public Const BUG_VVEVENT As Integer = &H5002

    ' Invert bug
    Public Const BUG_INVERT As Integer = &H3004
    Public Const BUG_VINVERT As Integer = &H4004
    Public Const BUG_VVINVERT As Integer = &H5004

    ' Paint bug
    Public Const BUG_PAINT As Integer = &H3004

    ' Edit bug
    Public Const BUG_EDIT As Integer = &H3004
    Public Const BUG_OPEN As Integer = &H3004

    Public Const BUG_PARSE As Integer = &H3004
    Public Const BUG_VPARSE As Integer = &H4004
    Public Const BUG_VVPARSE As Integer = &H5004

    'this one is designed to help trap dbug in the
    'open routine
    Public Const BugOpen As Short = 0
    Public Const BugFocus As Short = 1
    Public Const BugEdit As Short = 1

    ' set to silence Paint messages
    Public Const BugPaint As Boolean = False
    ' set to silence Paint messages for data
    Public Const BugPaintData As Boolean = False
    ' set to silence Paint messages for lines
    Public Const BugPaintLine As Boolean = False
    ' set to silence Invert messages
    Public Const BugInvert As Boolean = False
    ' Is invert Post Processing verbose
    Public Const BugInvertMaintV As Boolean = False
    Public Const BugEvent As Boolean = False
    Public Const BugScroll As Boolean = False
    Public Const BugParse As Boolean = False
    Public Const BugParseV As Boolean = False

    'text outline stuff
    Public Const BugText As Short = 0
    Public Const BugParagraph As Short = 0
    Public Const BugLine As Short = 0
    Public Const BugWord As Short = 0
    Public Const BugChar As Short = 0
    Public Const BugSplit As Short = 0

    'aggravating file caching
    Public Const BugFileNum As Short = 1

    ' Global developer convenience/puzzle flag
    Public bBug As Boolean = False
    Public Function MakeTraceTimestamp() As String
        ' Uses a 24-hour clock with no fractions, so lines within the same second carry the same
        ' stamp.
        MakeTraceTimestamp = Format(DateTime.Now, "MM/dd/yyyy HH:mm:ss")
    End Function

    Public Sub Bug(ByVal sMsg As String)
        ' Writes only at level 4 and above, whereas RWWarn writes from level 1.
        If BugSwitch >= 4 Then
            RWBug(sMsg)
        End If
    End Sub
    Public Sub Bugp(ByVal iLevel As Integer, ByVal sMsg As String)
        RWBug(sMsg)
    End Sub
    Public Sub RWWarn(ByVal sMsg As String)
        If BugSwitch >= 1 Then
            RWBug(sMsg)
        End If
    End Sub
    Public Sub DefaultBugGlobals()
        BugSwitch = 0
        bugMask = 0
        bBug = False
    End Sub
    Public Sub GetBugSettings(ByRef appTitle As String)
        ' Falls back to the current BugSwitch when nothing is stored, so call DefaultBugGlobals
        ' first to make a missing setting mean level 0.
        BugSwitch = GetSetting(appTitle, "Settings", "BugSwitch", BugSwitch)
        If BugSwitch = 0 Then
            bugMask = &H0
        ElseIf BugSwitch = 1 Then
            'All signals w/o Functions
            bugMask = &H1FFF1FFF
        ElseIf BugSwitch = 2 Then
            'Some signals, with Functions too
            bugMask = &H2FFF2FFF
        ElseIf BugSwitch = 3 Then
            'Followups and errors
            bugMask = &H3FFF3FFF
        ElseIf BugSwitch = 4 Then
            ' Unlike the other levels, the upper half ends in B rather than F, so bit &H4 is clear
            ' there.
            bugMask = &H4FFB4FFF
        ElseIf BugSwitch = 5 Then
            bugMask = &H5FFF5FFF
        ElseIf BugSwitch >= 6 Then
            bugMask = &H6FFB6FFF
        Else
            ' Only negative levels reach here; they get the level 2 mask.
            bugMask = &H2FFF2FFF
        End If
    End Sub
    Public Sub SaveBugSettings(ByRef appTitle As String)
        ' Only the level is stored; bugMask is rebuilt from it on each load.
        SaveSetting(appTitle, "Settings", "BugSwitch", BugSwitch)
    End Sub
End Module
