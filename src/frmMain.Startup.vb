Option Strict Off
Option Explicit On

Imports System.Collections.ObjectModel
Imports System.IO
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ' MayOpenNewInstance()
    ' Open a new instance of the application?
    Public Sub MayOpenNewInstance(ByRef lsArgs As ReadOnlyCollection(Of String))

        Dim s As String
        Dim sFormat As String

        s = ""
        If lsArgs.Count > 0 Then
            s = CStr(lsArgs.Item(0))
        End If

        ' Arguments of six characters or fewer are never treated as a file path.
        If (s.Length > 6) Then
            sFormat = GetFileFormat(s)
            ' Only an existing TXT or RWAP file that is not already the open file is opened;
            ' anything else is ignored and the current file stays open.
            If Not (s = EditFilename) And File.Exists(s) And ((sFormat = "TXT") Or (sFormat = "RWAP")) Then
                ' Gives the user a chance to save the current file first; Cancel keeps it open and
                ' skips the new one.
                If MayCloseSaveFile() = MsgBoxResult.Cancel Then
                    Return
                Else
                    DoOpen(s)
                End If
            End If
        End If

    End Sub

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        DefaultBugGlobals()
        GetBugSettings(My.Application.Info.Title)
        Bugp(BUG_VVERBOSE, "> frmMain_Load")

        DefaultGlobals()
        DefaultMainPanelPosition()
        GetSettings()
        GetExportSettings(My.Application.Info.Title)

        SetupSystemInfo(RWAccStart(My.Application.Info.Title, "Settings", ResourcePath, SettingsPath, BugSwitch))
        RwCpReturn = RWGet()

        ' The demo time left at start, as GetTSSettings read it; RwTitleTS counts down from it.
        FilterTS = TimeSpan.FromSeconds(FilterTF - RWCP_FIBO)
        If FilterTS.TotalSeconds > 0 Then FilterXT = 0

        fSplashForm = New frmSplash
        fSplashForm.SetupAll()
        fSplashForm.Show()
        Application.DoEvents()
        splashLoaded = True

        SetupButtonArray()
        SetCtrlValues()
        SetEditFont()
        MoveMainPanel()
        If ExportPanelLeft = -1 Then DefaultExportPanelPosition()
        lblVersion.Text = "Version " & GetCurrentVersion()

        MayOpenNewInstance(My.Application.CommandLineArgs)
        If EditFilename = "" Then ctlEdit1.SetDefaultText()
        UpdateFilename()

        BypassChanged = 0
        tmrPreview.Enabled = True
        Bugp(BUG_VVERBOSE, "< frmMain_Load")
    End Sub

    Private Sub frmMain_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Shown
        If splashLoaded Then
            fSplashForm.Close()
            splashLoaded = False
        End If
    End Sub

    Private Sub frmMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' When FilterXT is nonzero the form closes without offering to save.
        If (FilterXT = 0) Then
            If MayCloseSaveFile() = MsgBoxResult.Cancel Then
                Cancel = True
            End If
        End If
        ' Setting Cancel to True keeps the form open.
        eventArgs.Cancel = Cancel
    End Sub

    ' if you close x button on main window, we try to shutdown.
    Private Sub frmMain_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' By now FormClosing should have saved or discarded the file, so a dirty flag here is only
        ' logged.
        If (RWChecker() >= 0) Then
            If EditFileDirty = True Then
                If EditFilename = "" Then
                    Bug("Form_Unload: FileDirty is set.")
                Else
                    Bug("Form_Unload: File " & EditFilename & " has FileDirty set.")
                End If
            End If
        End If

        ' Leaving soon - for good
        ' Copy data from Edit control to string.
        GetCtrlValues()

        ' The export panel position is read before the panel is closed, while it still exists.
        If (bExportLoaded And (Not fExport Is Nothing)) Then
            GetExportPanelPosition()
            fExport.Close()
        End If
        GetMainPanelPosition()

        ' Saving here instead of Sub Main because this
        '   appears to get called while Sub Main is not
        SaveSettings()
        SaveExportSettings(My.Application.Info.Title)

        ' Close any RW stuff
        RwRe()
        RWAccStop()

    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout runs in the Normal and Maximized states. A minimized form would make these
        ' subtractions negative.
        If (WindowState <> FormWindowState.Minimized) Then
            DoResize()
        End If
    End Sub

    Public Sub DoResize()
        ' Fixed offsets keep the control panels docked right and the editor filling the rest. For
        ' example, Width 1000 puts the panels at x = 754 and makes the editor 730 wide.
        pnlCtrlRight.Left = Me.Width - 246
        pnlBotRight.Location = New Point(Me.Width - 246, Me.Height - 185)
        ctlEdit1.Size = New Point(Me.Width - 270, Me.Height - 157)
    End Sub

    Private Sub frmMain_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.LostFocus
        ' we have to turn off our selection highlights while we do something else, or they'll persist.
        Bugp(BUG_INVERT, "Form_LostFocus -> ctlEdit1.InvertOff")
        ' Pairs with InvertOn in GotFocus; the two must stay matched or the highlight state
        ' drifts.
        ctlEdit1.InvertOff()
    End Sub

    Private Sub frmMain_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.GotFocus
        Bugp(BUG_INVERT, "Form_GotFocus -> ctlEdit1.InvertOn")
        ctlEdit1.InvertOn()
    End Sub

    ' DefaultGlobals()
    ' simply set all globals to default.
    Public Sub DefaultGlobals()

        If BugSwitch Then Bug("frmMain.DefaultGlobals")

        ' Set first so code called below can reach this form through fMainForm.
        fMainForm = Me

        ' one exe file will live in a path in v6 based on the app status for raw, installed retail, etc
        ResourcePath = My.Application.Info.DirectoryPath & "\Resource"
        SettingsPath = My.Application.Info.DirectoryPath & "\Settings"

        ' no file checked out
        EditFilename = ""
        EditFileDirty = False
        EditFileUnfiltered = False
        EditLastFilename = ""

        EditFont = DefaultFont.Clone
        FontValid = False
        EditFontName = DefaultEditFontName
        EditFontSize = DefaultEditFontSize
        EditFontBold = DefaultEditFontBold

        TitleMaxLines = DefaultTitleMaxLines
        TitleCharPerLine = DefaultTitleCharPerLine
        TitleC = 1
        TitleAS = 1
        TitleTS = 1

        FilterAuto = 1 ' turn on automatic filter
        FilterPrompt = 1 ' prompt for self-defined filter
        FilterReturns = 1
        FilterSpaces = 1
        FilterItems = 1
        FilterHangingItems = 1
        FilterIdleMsec = FILTER_IDLE_MSEC_DEFAULT ' ten seconds idle

        ' this dimension and this scaling from the title dims
        EditFontScale = DefaultEditFontScale ' Not set for upgrades
        EditDimLines = DefaultEditDimLines
        ' Five rows (0 to 4) for each line, with line indices 0 to EditDimLines; MayReDimEditLines
        ' grows it from here.
        ReDim EditLineData(4, EditDimLines)
        ParagraphDimLines = DefaultParagraphDimLines

        If BugSwitch Then Bug("DefaultGlobals: FilterAuto " & FilterAuto & " FilterReturns " & FilterReturns & " FilterSpaces " & FilterSpaces & " FilterHangingItems " & FilterHangingItems & " FilterItems " & FilterItems)

        EditTopLine = 0
        ClickButton = 0
        StickyColumn = -1
        SpaceyColumn = -1
        ClickMode = cmNone

        MarginLTRB = DefaultMarginLTRB

        ParseValid = False

        ctlEdit1.ClearUndo()
        IndentColumn = DefaultIndentColumn
        HangingIndent = 0

        LastUserName = ""
        LastUserSerial = ""

        ctlEdit1.ResetSelection()

        DefaultExportSettings()

    End Sub

    ' MayReDimEditLines(d)
    ' We are adding a line - do we need to ReDim EditLineData()?
    '       d       Line Number we are about to add to the data table
    Public Function MayReDimEditLines(ByRef d As Integer) As Boolean

        MayReDimEditLines = False

        ' Grows in steps of 60 until index d fits. For example, d = 60 with EditDimLines = 60
        ' gives 120. Returns True only if a resize happened.
        Do While (EditDimLines < (d + 1))
            EditDimLines = EditDimLines + 60
            ' ReDim Preserve can only change the last dimension, which is why the line index is
            ' the second subscript.
            ReDim Preserve EditLineData(4, EditDimLines)
            MayReDimEditLines = True
        Loop

    End Function

    ' GetSettings()
    ' Get any values for ini information.
    Public Sub GetSettings()

        If BugSwitch Then Bug("frmMain.GetSettings")

        ' Each stored value falls back to the current global, so DefaultGlobals must run before
        ' this.
        ResourcePath = GetSetting(My.Application.Info.Title, "Settings", "ResourcePath", ResourcePath)
        SettingsPath = GetSetting(My.Application.Info.Title, "Settings", "SettingsPath", SettingsPath)

        ' CInt throws if the stored value is not numeric.
        MainPanelLeft = CInt(GetSetting(My.Application.Info.Title, "Settings", "MainPanelLeft", MainPanelLeft))
        MainPanelTop = CInt(GetSetting(My.Application.Info.Title, "Settings", "MainPanelTop", MainPanelTop))
        MainPanelWidth = CInt(GetSetting(My.Application.Info.Title, "Settings", "MainPanelWidth", MainPanelWidth))
        MainPanelHeight = CInt(GetSetting(My.Application.Info.Title, "Settings", "MainPanelHeight", MainPanelHeight))

        BugSwitch = CInt(GetSetting(My.Application.Info.Title, "Settings", "BugSwitch", BugSwitch))

        EditLastFilename = GetSetting(My.Application.Info.Title, "Settings", "EditLastFilename", EditLastFilename)

        ' The font and TitleMaxLines fall back to their defaults rather than the current globals.
        EditFontName = GetSetting(My.Application.Info.Title, "Settings", "EditFontName", DefaultEditFontName)
        EditFontSize = CInt(GetSetting(My.Application.Info.Title, "Settings", "EditFontSize", DefaultEditFontSize))
        EditFontBold = CBool(GetSetting(My.Application.Info.Title, "Settings", "EditFontBold", DefaultEditFontBold))

        FilterAuto = CInt(GetSetting(My.Application.Info.Title, "Settings", "FilterAuto", CStr(FilterAuto)))
        FilterPrompt = CInt(GetSetting(My.Application.Info.Title, "Settings", "FilterPrompt", CStr(FilterPrompt)))
        FilterReturns = CInt(GetSetting(My.Application.Info.Title, "Settings", "FilterReturns", CStr(FilterReturns)))
        FilterSpaces = CInt(GetSetting(My.Application.Info.Title, "Settings", "FilterSpaces", CStr(FilterSpaces)))
        FilterHangingItems = CInt(GetSetting(My.Application.Info.Title, "Settings", "FilterHangingItems", CStr(FilterHangingItems)))
        FilterItems = CInt(GetSetting(My.Application.Info.Title, "Settings", "FilterItems", CStr(FilterItems)))
        FilterIdleMsec = CInt(GetSetting(My.Application.Info.Title, "Settings", "FilterIdleMsec", CStr(FilterIdleMsec)))

        TitleMaxLines = CInt(GetSetting(My.Application.Info.Title, "Settings", "TitleMaxLines", DefaultTitleMaxLines))
        TitleCharPerLine = CInt(GetSetting(My.Application.Info.Title, "Settings", "TitleCharPerLine", CStr(TitleCharPerLine)))


        LastUserName = GetSetting(My.Application.Info.Title, "Settings", "LastUserName", LastUserName)
        LastUserSerial = GetSetting(My.Application.Info.Title, "Settings", "LastUserSerial", LastUserSerial)

        ' Runs after the filter values load, because ShowHideHangingItems depends on
        ' FilterHangingItems.
        GetTSSettings()
        ShowHideHangingItems()
        If BugSwitch Then Bug("GetSettings: FilterAuto " & FilterAuto & " FilterReturns " & FilterReturns & " FilterSpaces " & FilterSpaces & " FilterHangingItems " & FilterHangingItems & " FilterItems " & FilterItems)

    End Sub

End Class
