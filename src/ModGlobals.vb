' Shares the application's state across forms through public module fields and supplies general
' helpers that read or write it. The fields hold the main window placement, the edit buffer with
' its per-line layout table, selection and mouse state, undo and redo snapshots, the parse cursor,
' and a table of button data indexed by the bn and bd constants. MovePanel and its wrappers clamp
' window placement against the primary screen's working area. The image helpers create, read,
' write and validate bitmaps against the shared export size and resolution settings. Paired
' converters turn colors, font styles, alignments and line lists into strings and back.
Imports System.Globalization.CultureInfo
Imports System.Drawing.Imaging
Imports System.IO
Imports AgendaPrep.modExport

Module ModGlobals

    ' ----------------------------
    ' App-wide public constants
    ' ----------------------------

    Public bExportLoaded As Boolean = False

    Public Const RedefaultEnable = False

    ' ----------------------------
    ' App-wide public variables
    ' ----------------------------

    Public LastUserName As String = ""
    Public LastUserSerial As String = ""

    Public fSplashForm As frmSplash
    Public splashLoaded As Boolean

    Public fExport As frmExport

    ' Main form layout placement
    Public Const AppLeft As Short = 2000
    Public Const AppTop As Short = 2000
    Public Const AppWidth As Short = 12030
    Public Const AppHeight As Short = 11055

    Public fMainForm As frmMain
    ''' <summary>
    ''' Remembered main window bounds: set from the constants by DefaultMainPanelPosition, captured
    ''' from the live form by GetMainPanelPosition and applied by MoveMainPanel.
    ''' </summary>
    Public MainPanelLeft As Integer
    Public MainPanelTop As Integer
    Public MainPanelWidth As Integer
    Public MainPanelHeight As Integer

    Public ResourcePath As String
    Public SettingsPath As String

    ' ----------------------
    ' Action/filter options
    ' ----------------------

    ' Filter time options
    Public FilterTS As TimeSpan

    ' ----------------------
    ' Edit window options
    ' ----------------------

    ' Edit text state
    Public EditFilename As String
    Public EditFileDirty As Boolean

    Public EditFileUnfiltered As Boolean

    Public EditText As String
    Public EditTextLength As Integer
    Public EditLastFilename As String

    ' Edit text layout
    Public EditFont As System.Drawing.Font
    Public FontValid As Boolean
    Public EditFontName As String
    Public Const DefaultEditFontName = "Lucida Console"
    Public EditFontSize As Integer
    Public Const DefaultEditFontSize As Short = 10
    ''' <summary>
    ''' Limits that bracket EditFontSize; the default of 10 lies inside the 7 to 25 range.
    ''' </summary>
    Public Const MinEditFontSize As Short = 7
    Public Const MaxEditFontSize As Short = 25
    Public EditFontBold As Boolean
    Public Const DefaultEditFontBold = False
    Public Const TEXT_DRAWING_RES_X = 72.0!
    Public Const TEXT_DRAWING_RES_Y = 72.0!

    Public TitleMaxLines As Integer
    Public Const DefaultTitleMaxLines As Short = 6
    Public TitleCharPerLine As Integer
    Public Const DefaultTitleCharPerLine As Short = 55
    Public Const MinTitleCharPerLine As Short = 15
    Public Const MaxTitleCharPerLine As Short = 170
    ''' <summary>
    ''' The title rectangle spans 576 - 64 = 512 across, matching DefaultTitleMaxWidth, and 432 - 48
    ''' = 384 down.
    ''' </summary>
    Public Const TitleTSLeft As Short = 64
    Public Const TitleTSTop As Short = 48
    Public Const TitleTSRight As Short = 576
    Public Const TitleTSBottom As Short = 432
    Public Const DefaultTitleMaxWidth As Short = 512

    Public TitleC As Integer
    Public TitleAS As Integer
    Public TitleTS As Integer

    Public FilterAuto As Integer
    Public FilterPrompt As Integer
    Public FilterReturns As Integer
    Public FilterSpaces As Integer
    Public FilterItems As Integer
    Public FilterHangingItems As Integer
    Public Const FilterHangingLimit As Short = 10
    Public FilterIdleMsec As Integer
    ''' <summary>
    ''' Default for FilterIdleMsec; iFilterIdleCount is a separate counter that ResetFilterIdle sets
    ''' back to 0.
    ''' </summary>
    Public Const FILTER_IDLE_MSEC_DEFAULT = 10000

    Public EditFontScale As Single
    Public Const DefaultEditFontScale As Short = 1
    Public EditCharWidth As Single  'fixed width, in pixels
    Public EditLineHeight As Integer    'proportional, in pixels
    Public Const DefaultEditLineHeight As Short = 10 'pixels
    Public EditVisLines As Integer
    Public EditLineCount As Integer
    Public EditDimLines As Integer
    Public Const DefaultEditDimLines As Short = 60

    ' Edit text lines
    Public EditLineData(,) As Integer
    ''' <summary>
    ''' Field indexes 0 to 3 into each EditLineData entry, with ldNumFields giving the field count
    ''' of 4.
    ''' </summary>
    Public Const ldAlign As Short = 0
    Public Const ldStart As Short = 1
    Public Const ldLength As Short = 2
    Public Const ldFlags As Short = 3
    ''' <summary>
    ''' Flag bits stored together in the ldFlags field; each is a separate power of two from 2 to
    ''' 32, so they can be combined with Or and tested with And without overlapping.
    ''' </summary>
    Public Const ldFlagPar As Short = 2
    Public Const ldFlagParCur As Short = 4
    Public Const ldFlagParLimit As Short = 8
    Public Const ldFlagReturn As Short = 16
    Public Const ldFlagEOF As Short = 32
    Public Const ldNumFields As Short = 4
    Public Const ltNone As Short = 0

    ' Edit line selection
    Public EditTopLine As Integer
    Public CurrentX As Integer
    Public CurrentY As Integer
    Public SelectStart As Integer
    Public SelectLength As Integer
    Public SelectLineStart As Integer
    Public SelectLineEnd As Integer
    Public SelectColumnStart As Integer
    Public SelectColumnEnd As Integer

    ' Mouse click
    Public Const MouseDragSlop As Short = 10

    Public ClickButton As Integer
    Public ClickShift As Integer
    Public Const fNone As Short = 0
    Public Const fShift As Short = 1
    Public ClickX As Integer
    Public ClickY As Integer
    Public StickyColumn As Integer
    Public SpaceyColumn As Integer
    Public ClickAnchor As Integer

    ' Click mode
    Public ClickMode As Integer
    ''' <summary>
    ''' The cm constants run 0 to 5 and the ms constants below run 0 to 3; their values overlap, so
    ''' each set only has meaning against its own variable.
    ''' </summary>
    Public Const cmNone As Short = 0
    Public Const cmSingle As Short = 1
    Public Const cmSelect As Short = 2
    Public Const cmButton As Short = 3
    Public Const cmDND As Short = 4
    Public Const cmThreshold As Short = 5

    Public MouseState As Integer
    Public Const msOff As Short = 0
    Public Const msClick As Short = 1
    Public Const msShiftClick As Short = 2
    Public Const msDragSelect As Short = 3

    Public MarginLTRB As Integer
    Public Const DefaultMarginLTRB As Short = 5
    Public Const MayScrollMarginUp As Short = 0
    Public Const MayScrollMarginDown As Short = 0

    ' Table state
    Public ParseValid As Boolean
    Public UndoName As String
    ''' <summary>
    ''' Labels for the kind of action held in UndoName; unNone and rnNone are the texts for the
    ''' nothing-to-undo and nothing-to-redo states.
    ''' </summary>
    Public Const unNone = "Can't Undo"
    Public Const unTyping = "Typing"
    Public Const unDelete = "Delete"
    Public Const unCut = "Cut"
    Public Const unPaste = "Paste"
    Public Const unFilter = "Apply Filter"
    Public Const unJustifyLeft = "Justify Left"
    Public Const unJustifyCenter = "Justify Center"
    Public Const unJustifyIndent = "Justify Indent"

    Public RedoName As String
    Public Const rnNone = "Can't Redo"

    Public UndoText As String
    Public UndoSelectStart As Integer
    Public UndoSelectLength As Integer
    Public UndoFileDirty As Boolean
    Public UndoFileUnfiltered As Boolean
    Public UndoClosed As Boolean

    ' Parsing state
    Public ParseMode As Integer
    Public Const pmRefresh As Short = 0
    Public Const pmFilter As Short = 1
    Public Const pmExport As Short = 2
    Public Const pmJustify As Short = 3
    Public JustifyMode As Integer
    Public Const jmLeft As Short = 0
    Public Const jmCenter As Short = 1
    Public Const jmIndent As Short = 2
    Public IndentColumn As Integer
    Public Const DefaultIndentColumn As Short = 4
    Public HangingIndent As Integer
    Public ItemFirstLine As Integer
    Public JustifyFirstLine As Integer
    Public JustifyLastLine As Integer

    ' Export text
    Public OutputText As String
    Public Const ExportParagraphSep = "//"
    Public ExportAParagraphSep As Boolean
    Public lsParagraphs As List(Of String)

    ' Current parse state
    Public CharCount As Integer
    Public TextOffset As Integer
    Public NextChar As String

    ' Paragraph state
    Public TestParagraph As String
    Public ParagraphStart As Integer
    Public ParagraphEnd As Integer
    Public ParagraphCount As Integer
    Public CurrentParagraphNumber As Integer
    Public CurrentParagraphTopLine As Integer
    Public CurrentParagraphBotLine As Integer
    Public ParagraphDimLines As Integer
    Public Const DefaultParagraphDimLines As Short = 60
    Public ParagraphLineCount As Integer
    Public ParagraphFirstLine As Integer
    Public ParagraphLastLine As Integer

    ' Current line state
    Public TestLine As String
    Public LineStart As Integer
    Public LineEnd As Integer
    Public LineCount As Integer

    ' Current word state
    Public TestWord As String
    Public WordCount As Integer
    Public WordStart As Integer
    Public WordEnd As Integer
    Public WSStart As Integer
    Public WSEnd As Integer

    ' Current character state
    Public CRStart As Integer
    Public CREnd As Integer      ' includes EOF
    Public CharStart As Integer
    Public CharEnd As Integer

    ' --------------------
    ' Button definitions
    ' --------------------

    Public Const bnNew As Short = 0
    Public Const bnOpen As Short = 1
    Public Const bnSave As Short = 2
    Public Const bnSaveAs As Short = 3
    Public Const bnPreviewExport As Short = 4
    Public Const bnApply As Short = 5
    Public Const bnLeft As Short = 6
    Public Const bnCenter As Short = 7
    Public Const bnIndent As Short = 8
    Public Const bnChangeFont As Short = 9
    Public Const bnPrevious As Short = 10
    Public Const bnNext As Short = 11
    Public Const ButtonCount As Short = 12

    ''' <summary>
    ''' bdFlags, bdState and bdSize are row values 0 to 2, which fit ButtonData's first dimension of
    ''' 0 to 3.
    ''' </summary>
    Public Const bdFlags As Short = 0
    ''' <summary>
    ''' bf values are distinct bits (1 to 32, with bfOff as 0) that can be combined, unlike the bs
    ''' values, which are plain states 0 to 4.
    ''' </summary>
    Public Const bfOff As Short = 0
    Public Const bfOver As Short = 1
    Public Const bfDown As Short = 2
    Public Const bfDisabled As Short = 4
    Public Const bfOn As Short = 8
    Public Const bfNoDisable As Short = 16
    Public Const bfNoOver As Short = 32
    Public Const bdState As Short = 1
    Public Const bsOff As Short = 0
    Public Const bsOver As Short = 1
    Public Const bsDown As Short = 2
    Public Const bsDisabled As Short = 3
    Public Const bsOn As Short = 4
    Public Const bsCount As Short = 8
    Public Const bdSize As Short = 2
    ''' <summary>
    ''' Sizes step by bsCount (8), so a size plus any state from 0 to 4 stays in its own block of
    ''' eight values; bsLarge + bsDown gives 18.
    ''' </summary>
    Public Const bsSmall As Short = 0
    Public Const bsMedium As Short = 8
    Public Const bsLarge As Short = 16

    ''' <summary>
    ''' VB array bounds are upper indexes, so rolButtons has 13 slots (0 to 12) and ButtonData is 4
    ''' by 13, one more column than there are buttons.
    ''' </summary>
    Public rolButtons(ButtonCount) As RolloverControl
    Public ButtonData(3, ButtonCount) As Integer

    Public Const BTN_ROLLOVER_TIMEOUT = 1000

    ''' <summary>
    ''' Defaults copied into the MainPanel fields by DefaultMainPanelPosition.
    ''' </summary>
    Public Const MAIN_PANEL_LEFT = 100
    Public Const MAIN_PANEL_TOP = 100
    Public Const MAIN_PANEL_WIDTH = 822
    Public Const MAIN_PANEL_HEIGHT = 757

    ''' <summary>
    ''' MovePanel reserves SCREEN_MOVE_INSET when clamping, and skips clamping a coordinate equal to
    ''' SCREEN_MOVE_OFFSCREEN.
    ''' </summary>
    Public Const SCREEN_MOVE_INSET = 50
    Public Const SCREEN_MOVE_OFFSCREEN = 5000

    Public iFilterIdleCount As Integer = 0

    Public bIsRedo As Boolean = False


    ' ----------------------
    ' Module global methods
    ' ----------------------

    ' Runtime global prefs

    Public FilterTF As Integer = 5512
    Public FilterTN As Integer = -5889
    Public FilterDT As String = ""
    Public FilterXT As Integer = 1
    Public FilterXA As Integer = 0
    Public FilterXR As Integer = 0
    Public TitleDefaultAlign As System.Windows.Forms.DockStyle = DockStyle.Left

    ''' <summary>
    ''' Opaque colors from 0 to 255 RGB components; ColorToString writes the first as 191 255 255,
    ''' which StringToColor reads back to the same color.
    ''' </summary>
    Public bkgColorPar As System.Drawing.Color = Color.FromArgb(191, 255, 255)
    Public bkgColorParCur As System.Drawing.Color = Color.FromArgb(191, 255, 191)
    Public bkgColorParLimit As System.Drawing.Color = Color.FromArgb(255, 191, 191)

    ''' <summary>
    ''' Resets the remembered bounds to the fixed defaults without moving any form; MoveMainPanel
    ''' applies them.
    ''' </summary>
    Public Sub DefaultMainPanelPosition()
        MainPanelLeft = MAIN_PANEL_LEFT
        MainPanelTop = MAIN_PANEL_TOP
        MainPanelWidth = MAIN_PANEL_WIDTH
        MainPanelHeight = MAIN_PANEL_HEIGHT
    End Sub

    ''' <summary>
    ''' Reads the frmMain default instance, not fMainForm. A minimized window's bounds are skipped
    ''' so the last normal placement stays remembered.
    ''' </summary>
    Public Sub GetMainPanelPosition()
        If frmMain.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        MainPanelLeft = frmMain.Left
        MainPanelTop = frmMain.Top
        MainPanelWidth = frmMain.Width
        MainPanelHeight = frmMain.Height
    End Sub

    ''' <summary>
    ''' Also skipped while minimized. Passing bFullInset makes MovePanel clamp with the whole form
    ''' size, so the form stays entirely above the bottom of the working area.
    ''' </summary>
    Public Sub MoveMainPanel()
        If frmMain.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        MovePanel(frmMain, MainPanelLeft, MainPanelTop, MainPanelWidth, MainPanelHeight, True)
    End Sub

    ''' <summary>
    ''' A width or height of 0 or less leaves that dimension unchanged. Of the two sizes only height
    ''' is capped, at 3 pixels under the working area height; width is applied as given.
    ''' </summary>
    Public Sub MovePanel(ByVal oForm As Form, ByVal iNewLeft As Integer, ByVal iNewTop As Integer, Optional ByVal iNewWidth As Integer = -1, _
                         Optional ByVal iNewHeight As Integer = -1, Optional ByVal bFullInset As Boolean = False)
        Dim WorkRect As Rectangle
        Dim WidthInset As Integer
        Dim HeightInset As Integer

        ' My.Computer.Screen is the primary screen, so all clamping is against its working area.
        WorkRect = My.Computer.Screen.WorkingArea
        If iNewWidth > 0 Then
            oForm.Width = iNewWidth
        End If

        If iNewHeight > 0 Then
            If iNewHeight > WorkRect.Height - 3 Then
                oForm.Height = WorkRect.Height - 3
            Else
                oForm.Height = iNewHeight
            End If
        End If

        WidthInset = SCREEN_MOVE_INSET
        HeightInset = SCREEN_MOVE_INSET
        ' With bFullInset the inset is the form's own size after resizing, which keeps the whole
        ' form rather than a 50-pixel strip within the limits.
        If bFullInset Then
            WidthInset = oForm.Width
            HeightInset = oForm.Height
        End If

        ' Left may reach up to twice the working width less the inset and has no lower bound.
        ' Example: width 1920, inset 50 gives a maximum left of 3790.
        If iNewLeft <> SCREEN_MOVE_OFFSCREEN AndAlso iNewLeft > WorkRect.Width * 2 - WidthInset Then
            iNewLeft = WorkRect.Width * 2 - WidthInset
        End If
        ' Top is capped first and then raised to 0, so when the inset exceeds the working height
        ' the form lands at 0 rather than above the screen. Example: height 1040, inset 50 caps
        ' top at 990.
        If iNewTop <> SCREEN_MOVE_OFFSCREEN Then
            If iNewTop > WorkRect.Height - HeightInset Then
                iNewTop = WorkRect.Height - HeightInset
            End If
            If iNewTop < 0 Then
                iNewTop = 0
            End If
        End If

        oForm.Left = iNewLeft
        oForm.Top = iNewTop
    End Sub

    Public Sub ResetFilterIdle()
        iFilterIdleCount = 0
    End Sub

    ' Truncate a String based on its displayed width within a Graphics context and
    ' Font (allowing for Unicode multibyte chars and ellipsis if necessary)
    Public Function TruncateString(ByVal g As System.Drawing.Graphics, ByVal src As String, ByVal fnt As System.Drawing.Font, _
     ByVal maxWidth As Integer, Optional ByVal addEllipsis As Boolean = False) As String
        Dim goodLen As Integer
        Dim iLen As Integer
        Dim eLen As Single
        Dim ret As String
        Dim sizeF As SizeF
        Dim sWidth As Single

        ret = src
        ' Measures the whole string once; when it already fits, src is returned untouched.
        sizeF = g.MeasureString(src, fnt)
        sWidth = sizeF.Width
        If sWidth > maxWidth Then
            If addEllipsis Then
                ' U+2026 is the single-character ellipsis; its width is reserved against every
                ' prefix measured below.
                sizeF = g.MeasureString(ChrW(&H2026), fnt)
                eLen = sizeF.Width
            Else
                eLen = 0.0!
            End If

            goodLen = 0
            ' Grows the prefix one character at a time and keeps the longest that fits with the
            ' ellipsis, stopping at the first that does not. Example: maxWidth 100, ellipsis 10,
            ' seven characters at 88 and eight at 95 give the seven-character prefix plus the
            ' ellipsis.
            For iLen = 1 To Len(src)
                sizeF = g.MeasureString(Left(src, iLen), fnt)
                sWidth = sizeF.Width
                If sWidth + eLen <= maxWidth Then
                    goodLen = iLen
                Else
                    Exit For
                End If
            Next iLen

            ' When not even the first character fits, goodLen stays 0 and the full src is
            ' returned.
            If goodLen <> 0 Then
                If addEllipsis Then
                    ret = Left(src, goodLen) & ChrW(&H2026)
                Else
                    ret = Left(src, goodLen)
                End If
            End If
        End If

        Return ret
    End Function

    ' Create Bitmap, checking result
    Public Function CreateNewBitmap(Optional ByVal bTransparent As Boolean = False, Optional ByVal iWidth As Integer = -1, Optional ByVal iHeight As Integer = -1) As Bitmap
        Dim bitMap As System.Drawing.Bitmap
        Dim g As Graphics

        bitMap = Nothing
        If iWidth = -1 Then
            iWidth = ExportImageWidth
        End If
        If iHeight = -1 Then
            iHeight = ExportImageHeight
        End If
        Try
            If bTransparent Then
                bitMap = New Bitmap(iWidth, iHeight, PixelFormat.Format32bppArgb)
                g = Graphics.FromImage(bitMap)
                g.FillRectangle(New Pen(Color.FromArgb(0, 0, 0, 0)).Brush, 0, 0, bitMap.Width, bitMap.Height)
            Else
                bitMap = New Bitmap(iWidth, iHeight, PixelFormat.Format24bppRgb)
                g = Graphics.FromImage(bitMap)
                g.FillRectangle(New Pen(Color.FromArgb(255, 0, 0, 0)).Brush, 0, 0, bitMap.Width, bitMap.Height)
            End If
            g.Dispose()
        Catch ex As Exception
            ' Failures are logged through Bug, not raised, so callers get Nothing when the Bitmap
            ' constructor fails and must check the result.
            Bug("CreateNewBitmap: iWidth " & iWidth & " iHeight " & iHeight & " bTransparent " & bTransparent & " exception: " & vbCrLf & ex.ToString())
        End Try

        Return bitMap
    End Function

    ' Handle bitmap read properly
    Public Function ReadBitmapFromFile(ByVal sPath As String, Optional ByVal bDetachRequested As Boolean = False) As Bitmap
        Dim useFileStream As Boolean
        Dim readSuccess As Boolean
        Dim iRetry As Integer
        Dim bitMap As Bitmap
        Dim fileStream As FileStream

        bitMap = Nothing
        useFileStream = True
        readSuccess = False
        iRetry = 0
        While Not readSuccess
            fileStream = Nothing
            Try
                If useFileStream Then
                    fileStream = New FileStream(sPath, FileMode.Open, FileAccess.Read)
                    ' The image keeps a copy of the file's bytes, which must stay open while the
                    ' image is used; the file itself is closed at once.
                    Dim memoryStream As New MemoryStream()
                    fileStream.CopyTo(memoryStream)
                    bitMap = Image.FromStream(memoryStream)
                    fileStream.Close()
                    fileStream.Dispose()
                Else
                    bitMap = Image.FromFile(sPath)
                End If

                readSuccess = True
            Catch ex As Exception
                Bug("ERROR: ReadBitmapFromFile: " & ex.ToString & vbCrLf & " Image not read: '" & sPath & "' bDetachRequested " & bDetachRequested)
                ' Closing the stream on failure releases the file before the next attempt.
                If useFileStream And Not IsNothing(fileStream) Then
                    fileStream.Close()
                    fileStream.Dispose()
                End If

                ' Allows 11 attempts: iRetry passes 10 only on the 11th failure, and Sleep(50)
                ' runs before each of the 10 retries.
                iRetry = iRetry + 1
                If iRetry > 10 Then
                    Exit While
                Else
                    Sleep(50)
                End If
            End Try
        End While

        Return bitMap
    End Function

    ' Handle bitmap write properly
    Public Function WriteBitmapToFile(ByRef bmSrc As Bitmap, ByVal sPath As String, ByVal ifFormat As ImageFormat) As Boolean
        Dim writeSuccess As Boolean
        Dim bitMap As Bitmap
        Dim fileStream As FileStream

        writeSuccess = False
        bitMap = Nothing
        fileStream = Nothing
        Try
            ' Delete previous file, if any
            File.Delete(sPath)

            ' File.Delete does not throw for an absent file, so a first write also proceeds; a
            ' delete that throws skips the save and returns False.
            fileStream = New FileStream(sPath, FileMode.Create)
            bmSrc.Save(fileStream, ifFormat)
            fileStream.Close()
            fileStream.Dispose()

            writeSuccess = True
        Catch ex As Exception
            Bug("***** Error ***** WriteBitmapToFile:" & ex.ToString & "Image not written: '" & sPath & "'")
            ' fileStream is Nothing when opening failed, so only a stream that was opened is
            ' closed here.
            If Not IsNothing(fileStream) Then
                Bug("WriteBitmapToFile: Close FileStream immediately")
                fileStream.Close()
                fileStream.Dispose()
            End If
        End Try

        Return writeSuccess
    End Function

    ''' <summary>
    ''' Nothing counts as not native. At ExportResolution 0 only the width must equal
    ''' ExportImageWidth and the height may be 480 or 486, so a 720-wide, 486-high image passes when
    ''' the export width is 720; other resolutions need an exact match.
    ''' </summary>
    Public Function MultiIsNativeImageSize(oBitmap As Bitmap) As Boolean
        Dim bIsNative As Boolean

        If IsNothing(oBitmap) Then
            Return False
        End If

        bIsNative = True
        If ExportResolution = 0 Then
            If oBitmap.Width <> ExportImageWidth Or (oBitmap.Height <> 480 And oBitmap.Height <> 486) Then
                bIsNative = False
            End If
        Else
            If oBitmap.Width <> ExportImageWidth Or oBitmap.Height <> ExportImageHeight Then
                bIsNative = False
            End If
        End If

        Return bIsNative
    End Function

    ''' <summary>
    ''' Path.GetExtension returns the extension with its leading dot, which is dropped before
    ''' upper-casing: photo.jpg gives JPG, and a path with no extension gives an empty string.
    ''' </summary>
    Public Function GetFileFormat(sPath As String) As String
        Dim sFormat As String
        Dim iChars As Integer

        sFormat = Path.GetExtension(sPath)
        iChars = Len(sFormat)
        If iChars > 1 Then
            sFormat = Right(sFormat, iChars - 1)
        End If
        sFormat = sFormat.ToUpper

        Return sFormat
    End Function

    ''' <summary>
    ''' Matches only these four upper-cased extensions, so .jpeg and .tiff files are not treated as
    ''' images.
    ''' </summary>
    Public Function IsImageFilePath(sPath As String) As Boolean
        Dim sFormat As String

        sFormat = GetFileFormat(sPath)
        If sFormat = "BMP" Or sFormat = "JPG" Or sFormat = "PNG" Or sFormat = "TIF" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False for a missing, unreadable or non-image path, a size other than the native
    ''' export size, or an unsupported pixel format. bErrorMsg only governs the size message; the
    ''' missing-file and pixel-format messages are shown regardless.
    ''' </summary>
    Public Function IsImageFileValid(sPath As String, Optional ByVal bErrorMsg As Boolean = False, Optional sFileType As String = "") As Boolean
        Dim bitImage As System.Drawing.Bitmap = Nothing
        Dim bIsImage As Boolean

        If File.Exists(sPath) And IsImageFilePath(sPath) Then
            bitImage = ReadBitmapFromFile(sPath, True)
            ' TypeOf is False when the read returned Nothing, which covers a file that could not
            ' be decoded after all retries.
            bIsImage = TypeOf bitImage Is Bitmap
            If bIsImage Then
                ' Check if background image size matches
                If Not MultiIsNativeImageSize(bitImage) Then
                    If bErrorMsg Then
                        If sFileType.Length = 0 Then
                            sFileType = "Image File"
                        End If
                        MsgBox(sFileType & " resolution is not valid (" & bitImage.Width & " x " & bitImage.Height & "). Please select an Image file with resolution " & ExportImageWidth & " x " & ExportImageHeight & ", or Cancel")
                    End If
                    ' Each early return disposes the bitmap first to free its GDI+ resources.
                    bitImage.Dispose()
                    Return False
                ElseIf Not IsValidPixelFormat(bitImage.PixelFormat, True) Then
                    bitImage.Dispose()
                    Return False
                End If
                bitImage.Dispose()
            Else
                Return False
            End If
        Else
            ' The message shows ExportBkgPath(ExportResolution) rather than sPath.
            MsgBox("Export Background Image is missing, or not the correct format:" & vbCrLf & vbCrLf & pQuote() & ExportBkgPath(ExportResolution) & pQuote())
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rejects indexed formats and values at or below &amp;H10000, then 32bpp RGB and four named
    ''' formats. Format24bppRgb and Format32bppArgb, the two formats CreateNewBitmap makes, reach
    ''' the final branch and pass.
    ''' </summary>
    Public Function IsValidPixelFormat(iPixelFormat As PixelFormat, Optional ByVal bErrorMsg As Boolean = False) As Boolean
        If (iPixelFormat And PixelFormat.Indexed) <> 0 Or iPixelFormat <= &H10000 Then
            If bErrorMsg Then
                MsgBox("Image File is not valid: indexed or incompatible color")
            End If
            IsValidPixelFormat = False
        ElseIf iPixelFormat = PixelFormat.Format32bppRgb Then
            If bErrorMsg Then
                MsgBox("Image File is not valid: 32-bit color")
            End If
            IsValidPixelFormat = False
        ElseIf iPixelFormat = PixelFormat.Format16bppArgb1555 Or iPixelFormat = PixelFormat.Format16bppGrayScale _
         Or iPixelFormat = PixelFormat.Undefined Or iPixelFormat = PixelFormat.DontCare Then
            If bErrorMsg Then
                MsgBox("Image File is not valid: incompatible format")
            End If
            IsValidPixelFormat = False
        Else
            IsValidPixelFormat = True
        End If
    End Function

    ''' <summary>
    ''' Linear scan with =, so matching follows the file's Option Compare setting; an empty list
    ''' gives False.
    ''' </summary>
    Public Function IsStringInList(ByVal sTest As String, ByRef lsList As List(Of String)) As Boolean
        Dim sRef As String

        For Each sRef In lsList
            If sTest = sRef Then
                Return True
            End If
        Next

        Return False
    End Function

    ' Color conversion
    Public Function ColorToString(oColor As Color) As String
        If IsNothing(oColor) Then
            Return ""
        End If

        If oColor.A = 0 Then
            Return ""
        End If

        If oColor.A = 255 Then
            If oColor.R = oColor.G And oColor.G = oColor.B Then
                ' Returns the Byte itself, converted implicitly to a string such as 128.
                Return oColor.R
            Else
                Return oColor.R & " " & oColor.G & " " & oColor.B
            End If
        Else
            Return oColor.A & " " & oColor.R & " " & oColor.G & " " & oColor.B
        End If
    End Function

    ''' <summary>
    ''' Parses one, three or four space-separated integers: one is a gray level, three are R G B,
    ''' four are A R G B.
    ''' </summary>
    Public Function StringToColor(sColor As String) As System.Drawing.Color
        Dim iPos As Integer
        Dim iNextPos As Integer
        Dim iAlpha As Integer
        Dim iRed As Integer
        Dim iGreen As Integer
        Dim iBlue As Integer
        Dim oColor As Color
        Dim eCheck As Exception

        ' Fully transparent black is the result for an empty string and for any value that throws
        ' while parsing or building the color, such as a component above 255.
        oColor = Color.FromArgb(0, 0, 0, 0)
        If sColor <> "" Then
            Try
                iPos = 1
                iNextPos = InStr(iPos, sColor, " ")
                If iNextPos > 0 Then
                    iRed = CType(sColor.Substring(iPos - 1, iNextPos - iPos), Integer)
                    iPos = iNextPos + 1
                    iNextPos = InStr(iPos, sColor, " ")
                    If iNextPos > 0 Then
                        iGreen = CType(sColor.Substring(iPos - 1, iNextPos - iPos), Integer)
                        iPos = iNextPos + 1
                        iNextPos = InStr(iPos, sColor, " ")
                        If iNextPos <= 0 Then
                            ' Exit Function returns the unassigned function value, Color.Empty,
                            ' rather than oColor. This path and the two like it are taken for a
                            ' trailing space, as in 10 20 followed by a space, or for exactly two
                            ' numbers.
                            If iPos > sColor.Length Then Exit Function
                            iBlue = CType(sColor.Substring(iPos - 1), Integer)
                            oColor = Color.FromArgb(iRed, iGreen, iBlue)
                        Else
                            ' Four parts: the values read so far shift one place, so 128 10 20 30
                            ' becomes alpha 128, red 10, green 20, blue 30. A fifth part leaves a
                            ' space in the final substring, the integer conversion throws and the
                            ' transparent default is returned.
                            iAlpha = iRed
                            iRed = iGreen
                            iGreen = CType(sColor.Substring(iPos - 1, iNextPos - iPos), Integer)
                            iPos = iNextPos + 1
                            If iPos > sColor.Length Then Exit Function
                            iBlue = CType(sColor.Substring(iPos - 1), Integer)
                            oColor = Color.FromArgb(iAlpha, iRed, iGreen, iBlue)
                        End If
                    Else
                        Exit Function
                    End If
                Else
                    ' One part: the single value is used for all three channels, so 128 gives
                    ' opaque gray 128.
                    If iPos > sColor.Length Then Exit Function
                    iBlue = CType(sColor.Substring(iPos - 1), Integer)
                    oColor = Color.FromArgb(iBlue, iBlue, iBlue)
                End If
            Catch eCheck
            End Try
        End If

        Return oColor
    End Function

    ' FontStyle conversion
    Public Function StringToFontStyle(sStyle As String) As System.Drawing.FontStyle
        Dim iStyle As FontStyle

        iStyle = FontStyle.Regular
        If InStr(sStyle, "Bold", CompareMethod.Text) > 0 Then
            iStyle = iStyle Or FontStyle.Bold
        End If
        If InStr(sStyle, "Italic", CompareMethod.Text) > 0 Then
            iStyle = iStyle Or FontStyle.Italic
        End If
        If InStr(sStyle, "Underline", CompareMethod.Text) > 0 Then
            iStyle = iStyle Or FontStyle.Underline
        End If
        If InStr(sStyle, "Strikeout", CompareMethod.Text) > 0 Then
            iStyle = iStyle Or FontStyle.Strikeout
        End If

        Return iStyle
    End Function

    ''' <summary>
    ''' Inverse of StringToFontStyle: names set flags in the order Bold, Italic, Underline,
    ''' Strikeout, separated by spaces, and Regular when none is set. Each If relies on the nonzero
    ''' And result converting to True.
    ''' </summary>
    Public Function FontStyleToString(iStyle As FontStyle) As String
        Dim sStyle As String

        sStyle = ""

        If iStyle And FontStyle.Bold Then
            If sStyle <> "" Then
                sStyle = sStyle & " Bold"
            Else
                sStyle = "Bold"
            End If
        End If
        If iStyle And FontStyle.Italic Then
            If sStyle <> "" Then
                sStyle = sStyle & " Italic"
            Else
                sStyle = "Italic"
            End If
        End If
        If iStyle And FontStyle.Underline Then
            If sStyle <> "" Then
                sStyle = sStyle & " Underline"
            Else
                sStyle = "Underline"
            End If
        End If
        If iStyle And FontStyle.Strikeout Then
            If sStyle <> "" Then
                sStyle = sStyle & " Strikeout"
            Else
                sStyle = "Strikeout"
            End If
        End If

        If sStyle = "" Then
            sStyle = "Regular"
        End If

        Return sStyle
    End Function

    ' HAlignment conversion
    Public Function StringToHorizontalAlignment(sAlign As String) As System.Windows.Forms.HorizontalAlignment
        Dim iAlign As HorizontalAlignment

        iAlign = HorizontalAlignment.Left
        If InStr(sAlign, "Left", CompareMethod.Text) > 0 Then
            iAlign = iAlign Or HorizontalAlignment.Left
        ElseIf InStr(sAlign, "Center", CompareMethod.Text) > 0 Then
            iAlign = iAlign Or HorizontalAlignment.Center
        ElseIf InStr(sAlign, "Right", CompareMethod.Text) > 0 Then
            iAlign = iAlign Or HorizontalAlignment.Right
        End If

        Return iAlign
    End Function

    ''' <summary>
    ''' Values other than the three members fall back to Left.
    ''' </summary>
    Public Function HorizontalAlignmentToString(eAlign As System.Windows.Forms.HorizontalAlignment) As String
        Dim sAlign As String

        sAlign = "Left"
        If eAlign = HorizontalAlignment.Left Then
            sAlign = "Left"
        ElseIf eAlign = HorizontalAlignment.Center Then
            sAlign = "Center"
        ElseIf eAlign = HorizontalAlignment.Right Then
            sAlign = "Right"
        End If

        Return sAlign
    End Function

    ''' <summary>
    ''' -1 takes ExportImageHeight. Only heights 486 and 576 change, to 480 and 570; any other value
    ''' is returned as given.
    ''' </summary>
    Public Function MultiGetEvenHeight(Optional ByVal iHeight As Integer = -1) As Integer
        If iHeight = -1 Then
            iHeight = ExportImageHeight
        End If
        If iHeight = 486 Then
            iHeight = 480
        End If
        If iHeight = 576 Then
            iHeight = 570
        End If
        Return iHeight
    End Function

    ''' <summary>
    ''' Maps resolution index 2, 1 and 0 to a size label, with index 0 depending on ExportFramerate:
    ''' 25 gives 720 x 576, anything else 720 x 480. Other indexes give None.
    ''' </summary>
    Public Function MultiGetResSize(iRes As Integer) As String
        Dim sSize As String

        sSize = "None"
        If iRes = 2 Then
            sSize = "1920 x 1080"
        ElseIf iRes = 1 Then
            sSize = "1280 x 720"
        ElseIf iRes = 0 Then
            If ExportFramerate = 25 Then
                sSize = "720 x 576"
            Else
                sSize = "720 x 480"
            End If
        End If

        Return sSize
    End Function

    ''' <summary>
    ''' Joins with CRLF between items but none after the last, so {a, b} gives a CRLF b and an empty
    ''' list gives an empty string.
    ''' </summary>
    Public Function LinesToString(ByRef lsLines As List(Of String)) As String
        Dim sLines As String
        Dim i As Integer

        sLines = ""
        If lsLines.Count > 0 Then
            For i = 0 To lsLines.Count - 1
                If i <> lsLines.Count - 1 Then
                    sLines = sLines & lsLines(i) & vbCrLf
                Else
                    sLines = sLines & lsLines(i)
                End If
            Next
        End If

        Return sLines
    End Function

    ''' <summary>
    ''' Splits on LF and strips every CR, so CRLF and LF endings both work, but a lone CR does not
    ''' end a line. A trailing newline yields a final empty entry: a CRLF b CRLF gives a, b and an
    ''' empty string. An empty input gives an empty list.
    ''' </summary>
    Public Function StringToLines(ByRef sText As String) As List(Of String)
        Dim i As Integer
        Dim lSTextLen As Integer
        Dim lsLines As New List(Of String)

        lSTextLen = sText.Length
        If lSTextLen > 0 Then
            Dim sTemp As String() = sText.Split(vbLf)
            For i = 0 To sTemp.Length - 1
                sTemp(i) = sTemp(i).Replace(vbCr, "").Replace(vbLf, "")
                lsLines.Add(sTemp(i))
            Next
        End If

        Return lsLines
    End Function

    ' File access support routines
    Public Function MayCreateFolderNoPrompt(ByVal sPath As String) As Boolean
        Dim bCreated As Boolean

        bCreated = False
        Try
            If Not Directory.Exists(sPath) Then
                Directory.CreateDirectory(sPath)
                bCreated = True
            End If
        Catch eCheck As Exception
            MsgBox("Unable to create required folder " & sPath)
        End Try

        Return bCreated
    End Function

End Module
