Imports System.IO

''' <summary>Jobs 13 and 14: the preview and export window, and the export to PNG files.</summary>
<Collection("Program")>
Public Class ExportTests
    ''' <summary>
    ''' Fixture of the "Program" collection. The tests in it share one running program, so each test
    ''' puts back the settings it changes before it ends.
    ''' </summary>
    Private ReadOnly p As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        p = fixture
    End Sub

    ''' <summary>
    ''' Read from ModGlobals.fExport on the UI thread each time, so it follows the export window the
    ''' program currently holds.
    ''' </summary>
    Private ReadOnly Property Export As frmExport
        Get
            Return p.Ui(Function() ModGlobals.fExport)
        End Get
    End Property

    ''' <summary>A fingerprint of the preview picture's pixels.</summary>
    Private Function Preview() As Long
        ' Samples every third pixel across and down and folds each ARGB value in as sum * 31 +
        ' value. Equal pictures give equal numbers, so a changed number shows the preview was
        ' drawn differently; a match alone does not prove the pictures equal.
        Return p.Ui(Function()
                        Dim bmp As Bitmap = CType(ModGlobals.fExport.picVideoPreview.Image, Bitmap)
                        Dim sum As Long = 0
                        For y As Integer = 0 To bmp.Height - 1 Step 3
                            For x As Integer = 0 To bmp.Width - 1 Step 3
                                ' In Visual Basic, And binds looser than +, so the whole new sum
                                ' is masked to 48 bits. This keeps it non-negative even though
                                ' ToArgb is negative for opaque pixels, and keeps sum * 31 below
                                ' 2^53, far inside a Long.
                                sum = sum * 31 + bmp.GetPixel(x, y).ToArgb() And &HFFFFFFFFFFFFL
                            Next
                        Next
                        Return sum
                    End Function)
    End Function

    ''' <summary>Changes a setting and checks that the preview changed with it.</summary>
    Private Sub Changes(ByVal change As Action)
        ' Fingerprints the preview, runs the change inside p.Ui on the UI thread, then requires a
        ' different fingerprint.
        Dim before As Long = Preview()
        p.Ui(change)
        Assert.NotEqual(before, Preview())
    End Sub

    ''' <summary>
    ''' Sets the editor text and clears the edit file name, then opens the export window with its
    ''' main-window button and points it at a folder for this test alone.
    ''' </summary>
    Private Sub OpenExport(ByVal sFolder As String, ByVal sText As String)
        p.SetText(sText)
        p.Ui(Sub() ModGlobals.EditFilename = "")
        p.Click(p.Main.rolExport)
        ' the editor's next redraw resets the project box (DoUseInputNameChanged): let it pass first
        p.WaitFor(Function() ModGlobals.ParseValid)
        ' Each test passes its own folder, which lets the export tests expect
        ' Directory.GetDirectories to find exactly one folder.
        Directory.CreateDirectory(sFolder)
        p.Ui(Sub() Export.txtFolder.Text = sFolder)
    End Sub

    ''' <summary>
    ''' Done must unload the window, which the cleared bExportLoaded flag shows. The bad-value test,
    ''' where Done must stay open, clicks it directly instead.
    ''' </summary>
    Private Sub CloseExport()
        p.Click(Export.btnDone)
        Assert.False(p.Ui(Function() ModGlobals.bExportLoaded))
    End Sub

    ''' <summary>
    ''' Writes a solid dark blue 24-bit PNG of the given size and returns its path, so the call can
    ''' sit inside a file pick.
    ''' </summary>
    Private Shared Function Png(ByVal sFile As String, ByVal width As Integer, ByVal height As Integer) As String
        Using bmp As New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.DarkBlue)
            End Using
            bmp.Save(sFile, Imaging.ImageFormat.Png)
        End Using
        Return sFile
    End Function

    <Fact>
    Public Sub ExportWindowOpensOnceAndEverySettingChangesThePreviewAndIsKept()
        OpenExport(Path.Combine(ProgramFixture.Home, "window"), "Opening Remarks" & vbCrLf & vbCrLf & "Budget")
        Dim first As frmExport = Export
        Assert.True(p.Ui(Function() first.Visible))
        ' While the window is open, its main-window button stays disabled, and Ctrl+E returns the
        ' same form rather than a second one.
        Assert.Equal(1, p.Ui(Function() p.Main.rolExport.Disabled))
        p.Press(Keys.E Or Keys.Control)
        Assert.Same(first, Export)
        Assert.Equal("Export sample PNG File", p.Ui(Function() first.btnExport.Text))

        Changes(Sub() first.txtSlateFontSize.Text = "24")
        ' For the text position only the stored value is checked, not the preview.
        p.Click(first.radSlateTextAtTop)
        Assert.Equal(1, p.Ui(Function() ModExport.ExportAtTop))
        Changes(Sub() first.txtBackdropOpacity.Text = "50")
        ' SetChecked and Click are fixture calls made from the test thread, so the fingerprint is
        ' taken around them by hand instead of through Changes, which runs its action inside p.Ui.
        Dim before As Long = Preview()
        p.SetChecked(first.chkSlateDropshadow, False)
        Assert.NotEqual(before, Preview())
        p.SetChecked(first.chkSlateAdvanced, True)
        Assert.True(p.Ui(Function() first.pnlSlateAdvanced.Visible))
        Changes(Sub() first.txtSlateXOrigin.Text = "20")
        Changes(Sub() first.txtSlateYSpacing.Text = "120")
        Changes(Sub() first.cboSlateAlignment.SelectedIndex = 2)
        ' 720 x 480 is the size accepted at the first resolution; a 100 x 100 picture is refused
        ' in the next test.
        Dim sBackground As String = Png(Path.Combine(ProgramFixture.Home, "background.png"), 720, 480)
        before = Preview()
        p.Modal(Sub() p.Click(first.btnBgndPath), Function(f) ProgramFixture.PickFile(f, sBackground))
        Assert.NotEqual(before, Preview())
        Assert.Equal(sBackground, p.Ui(Function() first.txtPath.Text))
        ' No Image runs right after a background was picked, so there is a picture for it to
        ' remove.
        Changes(Sub() first.btnNoImage.PerformClick())
        ' Choosing the second resolution also checks Widescreen by itself, as the next assertion
        ' shows.
        Changes(Sub() first.cmbResolution.SelectedIndex = 1)
        Assert.True(p.Ui(Function() first.chkWidescreen.Checked))
        p.SetChecked(first.chkUseInputName, False)
        p.Ui(Sub()
                 first.txtProject.Text = "Board"
                 first.txtAddPreviewCount.Text = "8"
             End Sub)
        p.SetChecked(first.chkAddPreview, True)

        CloseExport()
        Assert.Equal(0, p.Ui(Function() p.Main.rolExport.Disabled))
        ' Closing stores the settings: font size 24 as is, x origin 20 and line spacing 120
        ' divided by 100 as 0.2 and 1.2.
        Assert.Equal({24.0F, 0.2F, 1.2F}, p.Ui(Function() {ModExport.ExportFontSize, ModExport.ExportXOrigin, ModExport.ExportYSpacing}))
        ' Alignment index 2 is stored as the name "Center", and the typed project name is kept.
        Assert.Equal({"Center", "Board"}, p.Ui(Function() {ModExport.ExportAlignment, ModExport.ExportProject}))
        ' Resolution index 1 stores an image width of 1280. The unchecked drop shadow and input
        ' name store 0, and the checked Add Preview stores 1 with its count of 8.
        Assert.Equal({50, 0, 1, 1280, 0, 1, 8}, p.Ui(Function() {ModExport.ExportTextBackdropOpacity, ModExport.ExportDropshadow, ModExport.ExportResolution,
                                                               ModExport.ExportImageWidth, ModExport.ExportUseInputName, ModExport.ExportAddPreview, ModExport.ExportAddPreviewCount}))
        ' the next opening shows what was kept; then the defaults come back for the other tests
        p.Click(p.Main.rolExport)
        Assert.Equal("24", p.Ui(Function() Export.txtSlateFontSize.Text))
        ' These defaults are what the other tests start from: resolution 0, size 16, opacity 0, x
        ' 10, spacing 75, first alignment, input name on, no preview, drop shadow on, text at the
        ' bottom.
        p.Ui(Sub()
                 Export.cmbResolution.SelectedIndex = 0
                 Export.txtSlateFontSize.Text = "16"
                 Export.txtBackdropOpacity.Text = "0"
                 Export.txtSlateXOrigin.Text = "10"
                 Export.txtSlateYSpacing.Text = "75"
                 Export.cboSlateAlignment.SelectedIndex = 0
             End Sub)
        p.SetChecked(Export.chkUseInputName, True)
        p.SetChecked(Export.chkAddPreview, False)
        p.SetChecked(Export.chkSlateDropshadow, True)
        p.Click(Export.radSlateTextAtBot)
        CloseExport()
    End Sub

    <Fact>
    Public Sub BadValuesGiveTheirMessageAndKeepTheWindowOpen()
        OpenExport(Path.Combine(ProgramFixture.Home, "bad"), "Title")
        ' The size before the bad entry, to show that the rejected text leaves the stored value
        ' alone.
        Dim fSize As Single = p.Ui(Function() ModExport.ExportFontSize)
        ' p.Box returns the text of the message box the action raises. The message names the
        ' field, quotes the bad text and asks for a number.
        Assert.Equal("Font Size is not valid: big" & vbCrLf & vbCrLf & "Enter a numeric value", p.Box(Sub() Export.txtSlateFontSize.Text = "big"))
        Assert.Equal(fSize, p.Ui(Function() ModExport.ExportFontSize))
        p.Ui(Sub() Export.txtSlateFontSize.Text = "16")
        Assert.StartsWith("Line Spacing is not valid", p.Box(Sub() Export.txtSlateYSpacing.Text = "x"))
        ' Done checks the values again and stays open
        Assert.StartsWith("Line Spacing is not valid: x", p.Box(Sub() p.Click(Export.btnDone)))
        Assert.True(p.Ui(Function() Export.Visible))
        ' Even right after a message, Ctrl+E does not add a second export window; the count covers
        ' all open forms.
        p.Press(Keys.E Or Keys.Control)
        Assert.Equal(1, p.Ui(Function() Application.OpenForms.OfType(Of frmExport)().Count()))
        p.Ui(Sub()
                 Export.txtSlateFontSize.Text = "16"
                 Export.txtSlateYSpacing.Text = "75"
             End Sub)
        ' a picture of the wrong size, then a file that is no picture: the dialog opens again after each
        Dim sSmall As String = Png(Path.Combine(ProgramFixture.Home, "small.png"), 100, 100)
        Dim sBroken As String = Path.Combine(ProgramFixture.Home, "broken.png")
        File.WriteAllText(sBroken, "not a picture")
        ' p.Modals answers the dialogs in the order they appear and collects what each handler
        ' returns. texts(1) is therefore the message shown between the two file picks, and the
        ' last handler cancels the dialog that reopens after the broken file.
        Dim texts As List(Of Object) = p.Modals(Sub() p.Click(Export.btnBgndPath),
                                                Function(f) ProgramFixture.PickFile(f, sSmall),
                                                Function(f) ProgramFixture.BoxText(f) & ProgramFixture.Answer(f, DialogResult.OK),
                                                Function(f) ProgramFixture.PickFile(f, sBroken),
                                                Function(f) ProgramFixture.Answer(f, DialogResult.Cancel))
        Assert.Equal("Background Image resolution is not valid (100 x 100). Please select an Image file with resolution 720 x 480, or Cancel", texts(1))
        ' Neither file is taken, so the background path stays empty.
        Assert.Equal("", p.Ui(Function() Export.txtPath.Text))
        CloseExport()
    End Sub

    <Fact>
    Public Sub ExportWritesOnePngInTheDemoIntoAFolderNamedForProjectTimeAndResolution()
        Dim sFolder As String = Path.Combine(ProgramFixture.Home, "export")
        OpenExport(sFolder, "Opening Remarks" & vbCrLf & vbCrLf & "Budget" & vbCrLf & vbCrLf & "Adjourn")
        ' With the input name off, the folder name starts with the project box text.
        p.SetChecked(Export.chkUseInputName, False)
        p.Ui(Sub() Export.txtProject.Text = "Board")
        Dim sMessage As String = p.Box(Sub() p.Click(Export.btnExport))
        Dim sExportPath As String = Directory.GetDirectories(sFolder).Single()
        ' The folder name is the project, three groups of digits, and 480i for the first
        ' resolution.
        Assert.Matches("^Board \d{4} \d{4} \d{6} 480i$", Path.GetFileName(sExportPath))
        ' Three titles go in, but exactly one file is expected. The message gives that count and
        ' the full path of the new folder.
        Assert.Equal("Export to PNG Files is Complete: " & vbCrLf & vbCrLf & "1 PNG files were written to folder" & vbCrLf & """" & sFolder & "\" & Path.GetFileName(sExportPath) & """.", sMessage)
        Dim sFile As String = Directory.GetFiles(sExportPath).Single()
        ' Files are numbered from 001; with Add Preview off, nothing follows the number.
        Assert.Equal("001.png", Path.GetFileName(sFile))
        Using png As New Bitmap(sFile)
            Assert.Equal(New Size(720, 480), png.Size)
        End Using
        ' Put back for the tests that follow.
        p.SetChecked(Export.chkUseInputName, True)
        CloseExport()
    End Sub

    <Fact>
    Public Sub ALastTitleWithNoReturnAfterItIsExported()
        Dim sFolder As String = Path.Combine(ProgramFixture.Home, "last")
        OpenExport(sFolder, "Roll Call")
        ' The only title has no line break after it and still yields one file.
        Assert.Contains("1 PNG files were written", p.Box(Sub() p.Click(Export.btnExport)))
        Assert.Single(Directory.GetFiles(Directory.GetDirectories(sFolder).Single()))
        CloseExport()
    End Sub

    <Fact>
    Public Sub APickedTextColourAndFontShowInThePreviewAtOnce()
        OpenExport(Path.Combine(ProgramFixture.Home, "colour"), "Roll Call")
        Dim before As Long = Preview()
        p.Modal(Sub() p.Click(Export.btnTextChooseColor), Function(f)
                                                                    ' a click on the first of the base colours, then OK
                                                                    Dim swatch As Control = f.Controls.Cast(Of Control)().First(Function(c) c.GetType().Name = "BaseColorControl").Controls(0)
                                                                    p.Click(swatch)
                                                                    f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                                    Return Nothing
                                                                End Function)
        Assert.NotEqual(before, Preview())
        before = Preview()
        p.Modal(Sub() p.Click(Export.btnTextChooseFont), Function(f)
                                                               ' The leftmost list box is taken as the font name
                                                               ' list. FindStringExact returns -1 when the font is
                                                               ' not installed, and that clears the selection.
                                                               Dim fonts As ListBox = f.Controls.OfType(Of ListBox)().OrderBy(Function(l) l.Left).First()
                                                               fonts.SelectedIndex = fonts.FindStringExact("DejaVu Serif")
                                                               f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                               Return Nothing
                                                           End Function)
        ' The picked font is stored at once, while the window is still open.
        Assert.Equal("DejaVu Serif", p.Ui(Function() ModExport.ExportFont))
        Assert.NotEqual(before, Preview())
        CloseExport()
    End Sub

    <Fact>
    Public Sub OutOfRangeValuesAreHeldToTheirLimits()
        OpenExport(Path.Combine(ProgramFixture.Home, "limits"), "Title")
        ' Every value is past its range; the stored results show the caps 300, 0 from -20, 0.2
        ' from 5, 100 and 50.
        p.Ui(Sub()
                 Export.txtSlateFontSize.Text = "500"
                 Export.txtBackdropOpacity.Text = "150"
                 Export.txtSlateXOrigin.Text = "-20"
                 Export.txtSlateYSpacing.Text = "5"
                 Export.txtAddPreviewCount.Text = "99"
             End Sub)
        CloseExport()
        Assert.Equal({300.0F, 0.0F, 0.2F}, p.Ui(Function() {ModExport.ExportFontSize, ModExport.ExportXOrigin, ModExport.ExportYSpacing}))
        Assert.Equal({100, 50}, p.Ui(Function() {ModExport.ExportTextBackdropOpacity, ModExport.ExportAddPreviewCount}))
        p.Click(p.Main.rolExport)
        ' Size 1 rises to 3, x 10 and spacing 75 store 0.1 and 0.75, and a non-numeric preview
        ' count gives 10.
        p.Ui(Sub()
                 Export.txtSlateFontSize.Text = "1"
                 Export.txtBackdropOpacity.Text = "0"
                 Export.txtSlateXOrigin.Text = "10"
                 Export.txtSlateYSpacing.Text = "75"
                 Export.txtAddPreviewCount.Text = "many"
             End Sub)
        CloseExport()
        Assert.Equal({3.0F, 0.1F, 0.75F}, p.Ui(Function() {ModExport.ExportFontSize, ModExport.ExportXOrigin, ModExport.ExportYSpacing}))
        Assert.Equal(10, p.Ui(Function() ModExport.ExportAddPreviewCount))
        p.Click(p.Main.rolExport)
        ' Size 16 is put back, since the stored 3 would carry into later tests.
        p.Ui(Sub() Export.txtSlateFontSize.Text = "16")
        CloseExport()
    End Sub

    <Fact>
    Public Sub ExportNamesFollowTheInputFileThePreviewTextAndTheResolution()
        Dim sFolder As String = Path.Combine(ProgramFixture.Home, "names")
        OpenExport(sFolder, "Opening Remarks" & vbCrLf & vbCrLf & "Budget")
        ' Set after OpenExport, which clears the name. The folder name then starts with "board",
        ' without the extension.
        p.Ui(Sub() ModGlobals.EditFilename = Path.Combine(ProgramFixture.Home, "board.txt"))
        p.SetChecked(Export.chkUseInputName, True)
        p.SetChecked(Export.chkAddPreview, True)
        p.SetChecked(Export.chkWidescreen, True)
        p.Ui(Sub() Export.txtAddPreviewCount.Text = "8")
        p.Box(Sub() p.Click(Export.btnExport))
        Dim sExportPath As String = Directory.GetDirectories(sFolder).Single()
        Assert.Matches("^board \d{4} \d{4} \d{6} 480i Widescreen$", Path.GetFileName(sExportPath))
        ' With Add Preview on and a count of 8, "Opening" from the first title follows the file
        ' number.
        Assert.Equal("001 Opening.png", Path.GetFileName(Directory.GetFiles(sExportPath).Single()))
        ' Deleted so that the next export is again the single folder found.
        Directory.Delete(sExportPath, True)
        ' Resolution 2 gives 1080i pictures of 1920 x 1080, and this folder name has no Widescreen
        ' even though the box is checked.
        p.Ui(Sub() Export.cmbResolution.SelectedIndex = 2)
        p.Box(Sub() p.Click(Export.btnExport))
        sExportPath = Directory.GetDirectories(sFolder).Single()
        Assert.Matches("^board \d{4} \d{4} \d{6} 1080i$", Path.GetFileName(sExportPath))
        Using png As New Bitmap(Directory.GetFiles(sExportPath).Single())
            Assert.Equal(New Size(1920, 1080), png.Size)
        End Using
        ' Put back for later tests.
        p.Ui(Sub() Export.cmbResolution.SelectedIndex = 0)
        p.SetChecked(Export.chkWidescreen, False)
        p.SetChecked(Export.chkAddPreview, False)
        CloseExport()
    End Sub

    <Fact>
    Public Sub PreviousAndNextInTheExportWindowMoveThePreviewToTheOtherTitle()
        OpenExport(Path.Combine(ProgramFixture.Home, "titles"), "Opening Remarks" & vbCrLf & vbCrLf & "Budget")
        Dim first As Long = Preview()
        ' Prev is disabled on the first title.
        Assert.Equal(1, p.Ui(Function() Export.rolPrev.Disabled))
        p.Click(Export.rolNext)
        ' SelectStart counts from 1: "Opening Remarks" is 15 characters and two line breaks add 4,
        ' so the second title starts at 20.
        Assert.Equal(20, p.Ui(Function() ModGlobals.SelectStart))
        Assert.NotEqual(first, Preview())
        Assert.Equal({0, 1}, p.Ui(Function() {Export.rolPrev.Disabled, Export.rolNext.Disabled}))
        p.Click(Export.rolPrev)
        ' Going back gives the same fingerprint, so the preview depends on the title shown, not on
        ' how it was reached.
        Assert.Equal(first, Preview())
        CloseExport()
    End Sub
End Class
