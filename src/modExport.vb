' Holds the shared settings for rendering text slates as still images, and the renderer that draws
' them. DefaultExportSettings fills in base values, GetExportSettings overlays stored registry
' values on them, and SaveExportSettings writes them back. Each of these paths ends in
' JustifyExportSettings, which derives the pixel size of the image from ExportResolution.
' ConstructExportPage loads or creates a bitmap, sets its resolution with SetupBitmapRes, and has
' RenderSlate draw the lines. RenderSlate scales every size from a 480-pixel reference height,
' reports overflowing lines through iSlateError, and then the page is written as a PNG.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32.Registry
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Module modExport

    'INFO: all modules are referenced to 480 as unscaled screen height (pixels)
    Public Const EXPORT_SCREEN_SCALE_SNG As Single = 480 '480 unscaled screen height

    'format of CG/slates to be ingested
    Public Const VIDEO_RES_480I As Integer = 0
    ''' <summary>
    ''' 576i shares index 0 with 480i, so it uses the same background slot, the same 720x480 image
    ''' size and the same "480i" label.
    ''' </summary>
    Public Const VIDEO_RES_576I As Integer = VIDEO_RES_480I
    Public Const VIDEO_RES_720P As Integer = 1
    Public Const VIDEO_RES_1080I As Integer = 2

    Public Const EXPORT_TEXT_DROP As Integer = 1

    'export variables
    Public ExportResolution As Integer = VIDEO_RES_480I
    ''' <summary>
    ''' Flags held as Integer are tested as truthy elsewhere, so any nonzero value counts as
    ''' enabled.
    ''' </summary>
    Public ExportWidescreen As Integer = FALSE
    Public ExportFramerate As Integer = 30
    Public ExportLastWidescreenSD As Integer = FALSE

    ''' <summary>
    ''' Indexed by the VIDEO_RES_ constants, so ExportResolution must stay within 0 to 2 before it
    ''' is used as an index; the bound of 2 gives three slots.
    ''' </summary>
    Public ExportBkgPath(2) As String
    Public ExportLastBkgPath(2) As String
    Public ExportTextBackdropColor As Color
    Public ExportTextBackdropOpacity As Integer

    Public ExportFont As String
    Public ExportFontStyle As String
    Public ExportFontSize As Single
    ''' <summary>
    ''' Point size for the first line of a slate; every other line uses ExportFontSize.
    ''' </summary>
    Public ExportFontSize1 As Single
    Public ExportTextColor As Color
    ''' <summary>
    ''' Text origins are fractions of image width and height, kept within 0 to 1 by
    ''' JustifyExportSettings.
    ''' </summary>
    Public ExportXOrigin As Single
    Public ExportYOrigin As Single
    Public Const EXPORT_YSPACING_DEFAULT As Single = 0.75
    Public ExportYSpacing As Single
    ''' <summary>
    ''' 0 anchors the text block ExportYOrigin above the bottom edge, 1 anchors it ExportYOrigin
    ''' below the top edge, and 2 centres it vertically (see RenderSlate).
    ''' </summary>
    Public ExportAtTop As Integer
    Public ExportAlignment As String
    Public ExportDropshadow As Integer
    Public Const EXPORT_FONT_SIZE_DEFAULT As Integer = 16
    Public Const EXPORT_XORIGIN_DEFAULT As Single = 0.1
    Public Const EXPORT_YORIGIN_DEFAULT As Single = 0.1
    Public Const EXPORT_PREVIEW_COUNT_DEFAULT As Integer = 10

    Public ExportFolder As String
    Public ExportProject As String
    Public ExportUseInputName As Integer
    Public ExportAddPreview As Integer
    Public ExportAddPreviewCount As Integer

    ''' <summary>
    ''' -1 is the unset position written by DefaultExportSettings.
    ''' </summary>
    Public ExportPanelLeft As Integer
    Public ExportPanelTop As Integer

    Public Const pCRLFTab As String = "" & vbCrLf & ControlChars.Tab
    ''' <summary>
    ''' Derived by JustifyExportSettings, not stored; the scale helpers below read these values.
    ''' </summary>
    Public ExportImageWidth As Integer
    Public ExportImageHeight As Integer

    ''' <summary>
    ''' Set by RenderSlate: 0 means the text fits, 1 means a line reaches into the right tenth of
    ''' the image, 2 means a line runs past the right edge. iSlateErrorLine holds the 1-based list
    ''' position of the first such line.
    ''' </summary>
    Public iSlateError As Integer = 0
    Public iSlateErrorLine As Integer = 0

    ''' <summary>
    ''' RenderSlate stores its built fonts here and clears the flag, so other code can reuse the
    ''' fonts from the last render.
    ''' </summary>
    Public bVideoFontChanged As Boolean = True
    Public oVideoFont As System.Drawing.Font = Nothing
    Public oVideoFont1 As System.Drawing.Font = Nothing

    Public bPreviewFontChanged As Boolean = True
    Public oPreviewFont As System.Drawing.Font = Nothing
    Public oPreviewFont1 As System.Drawing.Font = Nothing

    Public Sub DefaultExportSettings()
        Dim i As Integer

        ExportResolution = VIDEO_RES_480I
        ExportWidescreen = FALSE
        ExportFramerate = 30
        ExportLastWidescreenSD = FALSE
        For i = 0 To 2
            ExportBkgPath(i) = ""
            ExportLastBkgPath(i) = ""
        Next i

        ExportTextBackdropColor = StringToColor("0 152 152")
        ExportTextBackdropOpacity = 0

        ExportFont = "Arial Black"
        ExportFontStyle = "Regular"
        ExportFontSize = EXPORT_FONT_SIZE_DEFAULT
        ExportFontSize1 = EXPORT_FONT_SIZE_DEFAULT
        ExportTextColor = StringToColor("235")
        ExportXOrigin = EXPORT_XORIGIN_DEFAULT
        ExportYOrigin = EXPORT_YORIGIN_DEFAULT
        ExportYSpacing = EXPORT_YSPACING_DEFAULT
        ExportAtTop = FALSE
        ExportAlignment = "Left"
        ExportDropshadow = 1

        ' The first two characters of the startup path are its drive prefix, so the default folder
        ' sits on the application's drive.
        ExportFolder = Application.StartupPath.Substring(0, 2) & "\Media\CGs\Agendas"
        ExportProject = ""
        ExportUseInputName = 1
        ExportAddPreview = FALSE
        ExportAddPreviewCount = EXPORT_PREVIEW_COUNT_DEFAULT

        ExportPanelLeft = -1
        ExportPanelTop = -1

        ' Derives the image size for the default resolution and keeps the origins within range.
        JustifyExportSettings()

    End Sub

    ''' <summary>
    ''' Each key falls back to the variable's current value, so DefaultExportSettings should run
    ''' first for missing keys to get sensible values. Option Strict Off lets the returned strings
    ''' convert into numeric fields implicitly.
    ''' </summary>
    Public Sub GetExportSettings(ByRef appTitle As String)
        Dim sSection As String

        sSection = "Export"

        ExportResolution = GetSetting(appTitle, sSection, "ExportResolution", ExportResolution)
        ExportWidescreen = GetSetting(appTitle, sSection, "ExportWidescreen", ExportWidescreen)
        ExportFramerate = GetSetting(appTitle, sSection, "ExportFramerate", ExportFramerate)
        ExportLastWidescreenSD = GetSetting(appTitle, sSection, "ExportLastWidescreenSD", ExportLastWidescreenSD)

        ' The generic key is read into the slot for the current resolution first, so a
        ' per-resolution key, where one is stored, overrides it in the lines that follow.
        ExportBkgPath(ExportResolution) = GetSetting(appTitle, sSection, "ExportBkgPath", ExportBkgPath(ExportResolution))
        ExportBkgPath(VIDEO_RES_480I) = GetSetting(appTitle, sSection, "ExportBkgPath480i", ExportBkgPath(VIDEO_RES_480I))
        ExportBkgPath(VIDEO_RES_720P) = GetSetting(appTitle, sSection, "ExportBkgPath720p", ExportBkgPath(VIDEO_RES_720P))
        ExportBkgPath(VIDEO_RES_1080I) = GetSetting(appTitle, sSection, "ExportBkgPath1080i", ExportBkgPath(VIDEO_RES_1080I))

        ExportLastBkgPath(VIDEO_RES_480I) = GetSetting(appTitle, sSection, "ExportLastBkgPath480i", ExportLastBkgPath(VIDEO_RES_480I))
        ExportLastBkgPath(VIDEO_RES_720P) = GetSetting(appTitle, sSection, "ExportLastBkgPath720p", ExportLastBkgPath(VIDEO_RES_720P))
        ExportLastBkgPath(VIDEO_RES_1080I) = GetSetting(appTitle, sSection, "ExportLastBkgPath1080i", ExportLastBkgPath(VIDEO_RES_1080I))

        SaveSetting(My.Application.Info.Title, "Settings", "EditLastFilename", EditLastFilename)

        ' Colours are stored as strings and pass through ColorToString and StringToColor in both
        ' directions.
        ExportTextBackdropColor = StringToColor(GetSetting(appTitle, sSection, "ExportTextBackdropColor", ColorToString(ExportTextBackdropColor)))
        ExportTextBackdropOpacity = GetSetting(appTitle, sSection, "ExportTextBackdropOpacity", ExportTextBackdropOpacity)

        ExportFont = GetSetting(appTitle, sSection, "ExportFont", ExportFont)
        ExportFontStyle = GetSetting(appTitle, sSection, "ExportFontStyle", ExportFontStyle)
        ExportFontSize = GetSetting(appTitle, sSection, "ExportFontSize", ExportFontSize)
        ExportFontSize1 = GetSetting(appTitle, sSection, "ExportFontSize1", ExportFontSize1)
        ExportTextColor = StringToColor(GetSetting(appTitle, sSection, "ExportTextColor", ColorToString(ExportTextColor)))
        ExportXOrigin = GetSetting(appTitle, sSection, "ExportXOrigin", ExportXOrigin)
        ExportYOrigin = GetSetting(appTitle, sSection, "ExportYOrigin", ExportYOrigin)
        ExportYSpacing = GetSetting(appTitle, sSection, "ExportYSpacing", ExportYSpacing)
        ExportAtTop = GetSetting(appTitle, sSection, "ExportAtTop", ExportAtTop)
        ExportAlignment = GetSetting(appTitle, sSection, "ExportAlignment", ExportAlignment)
        ExportDropshadow = GetSetting(appTitle, sSection, "ExportDropshadow", ExportDropshadow)

        ExportFolder = GetSetting(appTitle, sSection, "ExportFolder", ExportFolder)
        ExportProject = GetSetting(appTitle, sSection, "ExportProject", ExportProject)
        ExportUseInputName = GetSetting(appTitle, sSection, "ExportUseInputName", ExportUseInputName)
        ExportAddPreview = GetSetting(appTitle, sSection, "ExportAddPreview", ExportAddPreview)
        ExportAddPreviewCount = GetSetting(appTitle, sSection, "ExportAddPreviewCount", ExportAddPreviewCount)

        ExportPanelLeft = GetSetting(appTitle, sSection, "ExportPanelLeft", ExportPanelLeft)
        ExportPanelTop = GetSetting(appTitle, sSection, "ExportPanelTop", ExportPanelTop)

        ' Stored values may be out of range, so image sizes and origins are re-derived after
        ' loading.
        JustifyExportSettings()

    End Sub

    ''' <summary>
    ''' Only the per-resolution background keys are written; the generic "ExportBkgPath" key read by
    ''' GetExportSettings is never saved here.
    ''' </summary>
    Public Sub SaveExportSettings(ByRef appTitle As String)
        Dim sSection As String

        sSection = "Export"

        SaveSetting(appTitle, sSection, "ExportResolution", CStr(ExportResolution))
        SaveSetting(appTitle, sSection, "ExportWidescreen", CStr(ExportWidescreen))
        SaveSetting(appTitle, sSection, "ExportFramerate", CStr(ExportFramerate))
        SaveSetting(appTitle, sSection, "ExportLastWidescreenSD", CStr(ExportLastWidescreenSD))

        SaveSetting(appTitle, sSection, "ExportBkgPath480i", ExportBkgPath(VIDEO_RES_480I))
        SaveSetting(appTitle, sSection, "ExportBkgPath720p", ExportBkgPath(VIDEO_RES_720P))
        SaveSetting(appTitle, sSection, "ExportBkgPath1080i", ExportBkgPath(VIDEO_RES_1080I))

        SaveSetting(appTitle, sSection, "ExportLastBkgPath480i", ExportLastBkgPath(VIDEO_RES_480I))
        SaveSetting(appTitle, sSection, "ExportLastBkgPath720p", ExportLastBkgPath(VIDEO_RES_720P))
        SaveSetting(appTitle, sSection, "ExportLastBkgPath1080i", ExportLastBkgPath(VIDEO_RES_1080I))

        SaveSetting(appTitle, sSection, "ExportTextBackdropColor", ColorToString(ExportTextBackdropColor))
        SaveSetting(appTitle, sSection, "ExportTextBackdropOpacity", CStr(ExportTextBackdropOpacity))

        SaveSetting(appTitle, sSection, "ExportFont", ExportFont)
        SaveSetting(appTitle, sSection, "ExportFontStyle", ExportFontStyle)
        SaveSetting(appTitle, sSection, "ExportFontSize", CStr(ExportFontSize))
        SaveSetting(appTitle, sSection, "ExportFontSize1", CStr(ExportFontSize1))
        SaveSetting(appTitle, sSection, "ExportTextColor", ColorToString(ExportTextColor))
        SaveSetting(appTitle, sSection, "ExportXOrigin", CStr(ExportXOrigin))
        SaveSetting(appTitle, sSection, "ExportYOrigin", CStr(ExportYOrigin))
        SaveSetting(appTitle, sSection, "ExportYSpacing", CStr(ExportYSpacing))
        SaveSetting(appTitle, sSection, "ExportAtTop", CStr(ExportAtTop))
        SaveSetting(appTitle, sSection, "ExportAlignment", ExportAlignment)
        SaveSetting(appTitle, sSection, "ExportDropshadow", CStr(ExportDropshadow))

        SaveSetting(appTitle, sSection, "ExportFolder", ExportFolder)
        SaveSetting(appTitle, sSection, "ExportProject", ExportProject)
        SaveSetting(appTitle, sSection, "ExportUseInputName", CStr(ExportUseInputName))
        SaveSetting(appTitle, sSection, "ExportAddPreview", CStr(ExportAddPreview))
        SaveSetting(appTitle, sSection, "ExportAddPreviewCount", CStr(ExportAddPreviewCount))

        SaveSetting(appTitle, sSection, "ExportPanelLeft", CStr(ExportPanelLeft))
        SaveSetting(appTitle, sSection, "ExportPanelTop", CStr(ExportPanelTop))

    End Sub

    ''' <summary>
    ''' A resolution value outside the three known constants leaves ExportImageWidth and
    ''' ExportImageHeight at their previous values. An origin outside 0 to 1, for example 1.5, falls
    ''' back to its default of 0.1.
    ''' </summary>
    Public Sub JustifyExportSettings()

        ' image sizes
        If ExportResolution = VIDEO_RES_480I Then
            ExportImageWidth = 720
            ExportImageHeight = 480
        ElseIf ExportResolution = VIDEO_RES_720P Then
            ExportImageWidth = 1280
            ExportImageHeight = 720
        ElseIf ExportResolution = VIDEO_RES_1080I Then
            ExportImageWidth = 1920
            ExportImageHeight = 1080
        End If

        ' font margin
        If (ExportXOrigin < 0 Or ExportXOrigin > 1.0) Then ExportXOrigin = EXPORT_XORIGIN_DEFAULT
        If (ExportYOrigin < 0 Or ExportYOrigin > 1.0) Then ExportYOrigin = EXPORT_YORIGIN_DEFAULT

    End Sub

    Public Sub DefaultExportPanelPosition()

        ' Places the panel 200 pixels left of the main form's right edge and 100 pixels below its
        ' top.
        ExportPanelLeft = frmMain.Right - 200
        ExportPanelTop = frmMain.Top + 100

    End Sub

    Public Sub GetExportPanelPosition()
        ' A minimized form reports coordinates that are not its restore position, so nothing is
        ' saved while minimized.
        If fExport.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            ExportPanelLeft = fExport.Left
            ExportPanelTop = fExport.Top
        End If
    End Sub

    Public Sub MoveExportPanel()
        If fExport.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            ' The -1 arguments are passed to MovePanel unchanged, together with the saved left and
            ' top.
            MovePanel(fExport, ExportPanelLeft, ExportPanelTop, -1, -1, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when a background path is set but the file is missing, is not an image path,
    ''' or fails validation; nothing is written in those cases. With no background path, a new
    ''' bitmap comes from CreateNewBitmap.
    ''' </summary>
    Public Function ConstructExportPage(ByVal sExportPath As String, ByRef lsLines As List(Of String), Optional ByVal iImageNumber As Integer = -1) As Boolean
        Dim pBitmap As System.Drawing.Bitmap

        If ExportBkgPath(ExportResolution) <> "" Then
            If System.IO.File.Exists(ExportBkgPath(ExportResolution)) And IsImageFilePath(ExportBkgPath(ExportResolution)) Then
                If IsImageFileValid(ExportBkgPath(ExportResolution), False, "") Then
                    pBitmap = ReadBitmapFromFile(ExportBkgPath(ExportResolution), True)
                Else
                    ConstructExportPage = False
                    Exit Function
                End If
            Else
                Bug("< ConstructExportPage: Export background image is missing, or not the correct format. Path " & pQuote() & ExportBkgPath(ExportResolution) & pQuote())
                ConstructExportPage = False
                Exit Function
            End If
        Else
            pBitmap = CreateNewBitmap(True, -1, -1)
        End If

        ' Resolution must be set before rendering so the 480 aspect choice is applied to the
        ' image.
        SetupBitmapRes(pBitmap)

        ConstructExportPage = RenderSlate(lsLines, pBitmap, iImageNumber)
        If (ConstructExportPage) Then
            ' The PNG is written only when rendering succeeded, and the result of the write
            ' becomes the function result.
            ConstructExportPage = WriteBitmapToFile(pBitmap, sExportPath, ImageFormat.Png)
            pBitmap.Dispose()
        End If

        If ConstructExportPage Then
            Bugp(BUG_VVERBOSE, "< ConstructExportPage OK")
        Else
            Bug("< ConstructExportPage FAILED")
        End If
    End Function

    ''' <summary>
    ''' For 480 output only the horizontal DPI changes between 4:3 and widescreen, while vertical
    ''' DPI stays at 72, so the same 720x480 pixels carry a different pixel aspect. Other
    ''' resolutions get square 72x72.
    ''' </summary>
    Public Sub SetupBitmapRes(ByRef rBitmap As Bitmap)

        'change the aspect ratio of 480 image to 16x9 if widescreen exporting is ENABLED
        If ExportResolution = VIDEO_RES_480I Then
            If ExportWidescreen Then
                rBitmap.SetResolution(768 / 12.9292929374272, 72)
            Else
                rBitmap.SetResolution(768 / 9.69696953056541, 72)
            End If
        Else
            rBitmap.SetResolution(72, 72)
        End If

    End Sub

    ''' <summary>
    ''' Lines are numbered downward: iStr starts at the line count, so the first list item uses
    ''' index Count-1 and the first-line font oFont1, and the last item uses index 0. A first pass
    ''' measures each line, stores its draw position in iXPos and iYPos, and grows a bounding box. A
    ''' second pass draws the optional shadow and then the text.
    ''' </summary>
    Public Function RenderSlate(ByRef lsLines As List(Of String), ByRef rBitmap As Bitmap, Optional ByVal iImageNumber As Integer = -1) As Boolean
        Dim pGraphics As System.Drawing.Graphics
        Dim pPen As System.Drawing.Pen
        Dim pColor As System.Drawing.Color
        Dim pBrush As System.Drawing.Brush
        Dim pBackdrop As System.Drawing.Brush
        Dim pFtext As System.Drawing.Brush
        Dim iOffset As Integer = 1
        Dim iTop As Integer
        Dim iBottom As Integer
        Dim iLeft As Integer
        Dim iRight As Integer
        Dim iTextTop As Integer
        Dim iTextBottom As Integer
        Dim iTextLeft As Integer
        Dim iTextRight As Integer
        Dim iTextPos As Integer
        Dim iStr As Integer
        Dim oBoundsF As SizeF
        Dim fMarginY As Single
        Dim fTextLeft As Single
        Dim fTextTop As Single
        Dim iHeights() As Integer
        Dim iXPos() As Integer
        Dim iXPosLeft() As Integer
        Dim iXPosRight() As Integer
        Dim iYPos() As Integer
        Dim oFont As Font
        Dim oFont1 As Font
        Dim oLineFont As Font
        Dim pFormat As System.Drawing.StringFormat
        Dim HorizAlign As System.Windows.Forms.HorizontalAlignment
        Dim bOK As Boolean

        bOK = True

        Dim iHeight As Integer = rBitmap.Height
        Dim iWidth As Integer = rBitmap.Width
        Dim iYPosBitmap As Integer
        Dim iXPosBitmap As Integer
        ' Logging is limited to previews (-1) and image 0, so batch exports do not log every page.
        Dim bDebug As Boolean = bBug And iImageNumber <= 0
        Dim sPreview As String = IIf(iImageNumber < 0, "Preview", "Export")

        If (bDebug) Then
            Bug("> RenderSlate " & sPreview & " rBitmap: dimensions " & rBitmap.Width & " x " & rBitmap.Height & " resolution " & rBitmap.HorizontalResolution & " x " & rBitmap.VerticalResolution)
        End If
        ' Error state is reset per slate, and only the first line that overflows records itself.
        iSlateError = 0
        iSlateErrorLine = 0

        ' initial font
        oFont = MakeVideoScaleFont(ExportFont, ExportFontSize, StringToFontStyle(ExportFontStyle))
        oFont1 = MakeVideoScaleFont(ExportFont, ExportFontSize1, StringToFontStyle(ExportFontStyle))

        oVideoFont = oFont
        oVideoFont1 = oFont1
        bVideoFontChanged = False

        ' Example: origin 0.1 at 720x480 gives x = 72 and y = 48.
        iXPosBitmap = MakeVideoScaleX(ExportXOrigin)
        iYPosBitmap = MakeVideoScaleY(ExportYOrigin)
        fMarginY = ExportYSpacing

        If (bDebug) Then
            Bugp(BUG_VVERBOSE, "- RenderSlate " & sPreview & ": ExportFontSize " & ExportFontSize & " ExportFontSize " & ExportFontSize & " Font Height " & oFont.GetHeight() & " Font Size " & oFont.Size & " Font SizeInPoints " & oFont.SizeInPoints)
        End If
        iStr = lsLines.Count

        iTextPos = iXPosBitmap
        iTextTop = iYPosBitmap

        ' Trace with 3 lines, height 480, y origin 48, both font heights 20 and spacing 0.75, so
        ' each line takes 15 and the block 45. Mode 1 gives iTextTop = 480-48-45 = 387, so the
        ' first line is drawn at y 48. Mode 2 gives (480-45)/2, about 218, so the first line is
        ' drawn near y 217. Mode 0 keeps 48, which puts the first line at 387 and the last at 417,
        ' ending 48 above the bottom.
        If ExportAtTop = 1 Then
            iTextTop = rBitmap.Height - iYPosBitmap - (lsLines.Count - 1) * oFont.GetHeight() * fMarginY - oFont1.GetHeight() * fMarginY
        ElseIf ExportAtTop = 2 Then
            iTextTop = (rBitmap.Height - (lsLines.Count - 1) * oFont.GetHeight() * fMarginY - oFont1.GetHeight() * fMarginY) / 2
        End If

        Bugp(BUG_VVERBOSE, "> RenderSlate: lsLines.Count " & lsLines.Count)

        pGraphics = Graphics.FromImage(rBitmap)

        pPen = New Pen(ExportTextColor)
        pBrush = pPen.Brush
        pFtext = Brushes.Black
        pFormat = New StringFormat()

        pFormat.Alignment = StringAlignment.Near
        HorizAlign = StringToHorizontalAlignment(ExportAlignment)
        If HorizAlign = HorizontalAlignment.Center Then
            pFormat.Alignment = StringAlignment.Center
        ElseIf HorizAlign = HorizontalAlignment.Right Then
            pFormat.Alignment = StringAlignment.Far
        End If

        pGraphics.SmoothingMode = SmoothingMode.HighQuality
        pGraphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit

        ' ReDim to Count gives Count+1 elements, so index Count is spare.
        ReDim iXPos(lsLines.Count)
        ReDim iYPos(lsLines.Count)
        ReDim iHeights(lsLines.Count)
        ReDim iXPosLeft(lsLines.Count)
        ReDim iXPosRight(lsLines.Count)

        ' Backdrop padding of one seventy-fifth of the image, 9 by 6 pixels at 720x480. It is
        ' computed here because iWidth and iHeight are reused for the backdrop size later.
        Dim iHSpacing As Integer = iWidth \ 75
        Dim iVSpacing As Integer = iHeight \ 75

        Dim iActualRight As Integer ' pixel right endpoint

        For Each sLine As String In lsLines

            ' Despite its name, iTextBottom is the top y of the line, the value later passed to
            ' DrawString. Every line's y is measured from the bottom edge minus iTextTop minus the
            ' spacing of the lines at and below it. Integer assignment rounds these Single
            ' results.
            If iStr = lsLines.Count Then
                iTextBottom = rBitmap.Height - iTextTop - (lsLines.Count - 1) * oFont.GetHeight() * fMarginY - oFont1.GetHeight() * fMarginY
                iHeights(iStr - 1) = oFont1.GetHeight() * fMarginY
            Else
                iTextBottom = rBitmap.Height - iTextTop - iStr * oFont.GetHeight() * fMarginY
                iHeights(iStr - 1) = oFont.GetHeight() * fMarginY
            End If

            If (iStr = lsLines.Count) Then
                oBoundsF = pGraphics.MeasureString(sLine, oFont1)
            Else
                oBoundsF = pGraphics.MeasureString(sLine, oFont)
            End If

            ' The x stored per line is the anchor DrawString aligns against: the left origin for
            ' Near, the image centre for Center, and width minus the origin for Far. iTextLeft and
            ' iTextRight give the line's actual extent for the backdrop.
            If (pFormat.Alignment = StringAlignment.Near) Then

                iTextPos = iXPosBitmap
                iTextLeft = iTextPos
                iTextRight = iTextPos + CInt(oBoundsF.Width)

            ElseIf (pFormat.Alignment = StringAlignment.Center) Then

                iTextPos = iWidth \ 2
                iTextLeft = iTextPos - CInt(oBoundsF.Width) \ 2
                iTextRight = iTextPos + CInt(oBoundsF.Width) \ 2

            ElseIf (pFormat.Alignment = StringAlignment.Far) Then
                iTextPos = iWidth - iXPosBitmap
                iTextLeft = iTextPos - CInt(oBoundsF.Width)
                iTextRight = iTextPos
            End If

            ' The overflow test always measures from the left origin, whatever the alignment.
            ' Example at width 720 with origin 72: a 600-pixel line ends at 672, beyond 720-72 =
            ' 648, so it gives error 1; a 700-pixel line ends at 772, which gives error 2.
            iActualRight = iXPosBitmap + CInt(oBoundsF.Width)
            If (iActualRight > rBitmap.Width) Then
                ' width dimension will be off bitmap
                If (iSlateError = 0) Then
                    iSlateError = 2
                    ' Converts the downward index into a 1-based position in the list, so the
                    ' first line reports 1.
                    iSlateErrorLine = lsLines.Count - iStr + 1
                End If
            ElseIf (iActualRight > (rBitmap.Width - rBitmap.Width \ 10)) Then
                If (iSlateError = 0) Then
                    iSlateError = 1
                    iSlateErrorLine = lsLines.Count - iStr + 1
                End If
            End If

            ' The first line seeds the box and later lines widen it. In pixel coordinates iBottom
            ' tracks the smallest y, the upper edge, and iTop tracks the largest y plus line
            ' height, the lower edge.
            If (iStr = lsLines.Count) Then
                iLeft = iTextLeft
                iRight = iTextRight
                iBottom = iTextBottom
                iTop = iTextBottom + iHeights(iStr - 1)
            Else

                If (iLeft > iTextLeft) Then iLeft = iTextLeft
                If (iRight < iTextRight) Then iRight = iTextRight
                If (iBottom > iTextBottom) Then iBottom = iTextBottom
                If (iTop < (iTextBottom + iHeights(iStr - 1))) Then iTop = iTextBottom + iHeights(iStr - 1)

            End If

            iXPos(iStr - 1) = iTextPos
            iYPos(iStr - 1) = iTextBottom
            iStr = iStr - 1

        Next sLine

        'draw text area
        'draw filled rectangle for backdrop
        If ExportTextBackdropOpacity Then

            ' Opacity is a percentage turned into alpha with integer maths; 50 gives 50*255\100 =
            ' 127. At 0 no backdrop is drawn.
            Dim iAlpha As Integer = ExportTextBackdropOpacity * 255 \ 100
            Dim sColor As String

            ' Alpha is placed before the stored colour string so StringToColor builds a
            ' translucent colour.
            sColor = iAlpha & " " & ColorToString(ExportTextBackdropColor)
            pColor = StringToColor(sColor)
            pPen = New Pen(pColor)
            pBackdrop = pPen.Brush
            iWidth = iRight - iLeft
            iHeight = iTop - iBottom
            ' The rectangle is the text bounding box widened by the padding on each side.
            pGraphics.FillRectangle(pBackdrop, iLeft - iHSpacing, iBottom - iVSpacing, iWidth + iHSpacing * 2, iHeight + iVSpacing * 2)

        End If

        ' The second pass repeats the downward numbering so each line matches the position and
        ' font chosen in the first pass.
        iStr = lsLines.Count
        For Each sLine As String In lsLines
            If (iStr = lsLines.Count) Then
                oLineFont = oFont1
            Else
                oLineFont = oFont
            End If
            If (ExportDropshadow = 1) Then
                ' The shadow is drawn first in black, offset right by a twelfth and down by a
                ' twenty-fourth of the line height (2 and 1 pixels for a 24-pixel font), so the
                ' coloured text covers it.
                fTextLeft = iXPos(iStr - 1) + oLineFont.GetHeight(pGraphics) / 12
                fTextTop = iYPos(iStr - 1) + oLineFont.GetHeight(pGraphics) / 24
                pGraphics.DrawString(sLine, oLineFont, pFtext, fTextLeft, fTextTop, pFormat)
            End If
            pGraphics.DrawString(sLine, oLineFont, pBrush, iXPos(iStr - 1), iYPos(iStr - 1), pFormat)
            iStr = iStr - 1
        Next sLine

        ' publish results

        If (bOK) Then
            Bugp(BUG_VVERBOSE, "< RenderSlate OK")
        Else
            Bug("< RenderSlate FAILED")
        End If
        pGraphics.Dispose()
        ' bOK is never cleared in this function, so reaching this point returns True.
        RenderSlate = bOK
    End Function

    ''' <summary>
    ''' Sizes are given against a 480-line screen. A 16-point font becomes 16*720/480 = 24 at 720p
    ''' and 16*1080/480 = 36 at 1080i, and stays 16 at 480.
    ''' </summary>
    Public Function MakeVideoScaleFont(ByVal sFontName As String, ByVal fFontSize As Single, ByVal oFontStyle As System.Drawing.FontStyle) As System.Drawing.Font
        'dimensions are based on 480 unscaled screen height (pixels)
        Return New System.Drawing.Font(sFontName, fFontSize * (ExportImageHeight / EXPORT_SCREEN_SCALE_SNG), oFontStyle)
    End Function

    Public Function MakeVideoScaleX(ByVal fX As Single) As Single
        ' Turns a 0-to-1 fraction into pixels; 0.1 at 1280 wide gives 128.
        Return fX * ExportImageWidth
    End Function

    Public Function MakeVideoScaleY(ByVal fY As Single) As Single
        Return fY * ExportImageHeight
    End Function

    Public Function ResToString(ByVal iRes As Integer) As String
        ' Any value that is neither 480i nor 720p, including an out-of-range one, is labelled
        ' "1080i".
        Return IIf(iRes = VIDEO_RES_480I, "480i", IIf(iRes = VIDEO_RES_720P, "720p", "1080i"))

    End Function

    Public Function MakeFilenameTimestamp(ByRef oDateTime As Date) As String
        ' Produces a four-digit year, then month and day, then 24-hour time without separators,
        ' with spaces between the groups. This suits sortable file names.
        Return Format(oDateTime, "yyyy MMdd HHmmss")
    End Function
End Module
