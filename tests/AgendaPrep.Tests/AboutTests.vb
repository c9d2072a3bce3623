''' <summary>
''' Checks that the Help About menu item opens the About form as a modal dialog whose label shows
''' the current version. The log is also checked for an About entry. The handler passed to p.Modal
''' reads the label and then clicks OK.
''' </summary>
<Collection("Program")>
Public Class AboutTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        p = fixture
    End Sub

    <Fact>
    Public Sub AboutMenuShowsTheVersionModally()
        Dim sVersion As String = CStr(p.Modal(Sub() p.Main.mnuHelpAbout.PerformClick(),
                                              Function(f)
                                                  Dim about As frmAbout = DirectCast(f, frmAbout)
                                                  Assert.True(about.Modal)
                                                  Dim s As String = about.lblVersion.Text
                                                  ' The label text is read before OK is clicked, while
                                                  ' the form is still open.
                                                  about.cmdOK.PerformClick()
                                                  Return s
                                              End Function))
        Assert.Equal("Version " & modRWCommon.GetCurrentVersion(), sVersion)
        Assert.Contains("> About", p.LogLines())
    End Sub
End Class
