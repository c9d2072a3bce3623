''' <summary>
''' Draws a bitmap-skinned button whose picture, title text and corner icon follow a set of state
''' flags. Setting Over, Down, Disabled or Value updates m_iFlags. ButtonFlagsToState folds those
''' flags into one state index, and MayInvalidate repaints only when that index changes. Redraw then
''' picks that state's bitmap from m_bmpImage, falling back to the on or off image, draws titles
''' through DrawTitleInBox and draws the corner icon from m_bmpIconImage. Bitmaps are read from
''' files under RwPath by ReloadImages, on Load and whenever the path changes, while mouse handlers
''' set the over and down flags and tmrOver clears the over flag once BTN_ROLLOVER_TIMEOUT ticks
''' have passed since it was set.
''' </summary>
Public Class RolloverControl

#Region "Events"

    ''' <summary>
    ''' Shadows the base control's MouseDown event with the same signature; it is raised from the
    ''' base MouseDown handler after the down flag is set, so listeners already see the pressed
    ''' state.
    ''' </summary>
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

#End Region

#Region "Constants"
    Const BTN_TEXT_OFFSET_L_X = 0
    Const BTN_TEXT_OFFSET_L_Y = 0
    Const BTN_TEXT_OFFSET_S_X = 0
    Const BTN_TEXT_OFFSET_S_Y = 0
    ''' <summary>
    ''' Gap in pixels kept between the corner icon and the control's right and bottom edges.
    ''' </summary>
    Const BTN_ICON_OFFSET_X = 5
    Const BTN_ICON_OFFSET_Y = 5
    Const BTN_TEXT_MARGIN_X = 3
    Const BTN_TEXT_MARGIN_Y = 3
    Const BTN_TEXT_LINE_HEIGHT_S_Y = -3 'Subtracted from font height to reduce spacing between lines

#End Region

#Region "Button Properties"
    ''' <summary>
    ''' Bit set combining bfOn, bfOver, bfDown, bfDisabled and bfNoOver; every state property reads
    ''' and writes its bits here.
    ''' </summary>
    Private m_iFlags As Integer = 0             'flags that represent button state
    ''' <summary>
    ''' Cached result of ButtonFlagsToState; Redraw and MayInvalidate refresh it, and the Layout
    ''' handler uses it to choose which bitmap to size to.
    ''' </summary>
    Private m_iState As Integer = 0             'state of control 
    Private m_sRwPath As String = ""            'path of button data
    ''' <summary>
    ''' Read directly as an index into m_bmpIconImage, independent of the button's own state.
    ''' </summary>
    Private m_iRwIconState As Integer = 0       'which of the 8 button icons to display in lower right
    Private m_iRwTextMarginX As Integer = 3
    Private m_iRwTextMarginY As Integer = 3
    ''' <summary>
    ''' Pixels the title text shifts right and down while the button is pressed, giving a pushed
    ''' look.
    ''' </summary>
    Private m_iRwDownOffsetX As Integer = 1
    Private m_iRwDownOffsetY As Integer = 1
    Private m_strTitle As String = ""
    Private m_strTitleTop As String = ""
    Private m_strTitleBottom As String = ""
#End Region

#Region "External Font/Color Properties"
    Private m_oFontTitleLarge As New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)
    Private m_oFontTitleSmall As New System.Drawing.Font("Arial", 8.5, System.Drawing.FontStyle.Bold)
    Private m_oRwTextOnColor As Color = Color.FromArgb(255, 255, 255)
    Private m_oRwTextOffColor As Color = Color.FromArgb(255, 255, 255)
    Private m_oRwTextDisabledColor As Color = Color.FromArgb(128, 128, 128)
    Private m_oRwTextBottomColor As Color = Color.FromArgb(255, 127, 0)     'Used for secondary area text (2nd half of 2 row layout)
    Private m_eRwTextAlignment As StringAlignment = StringAlignment.Center
#End Region

#Region "Private Member Variables"

    ''' <summary>
    ''' Eight slots indexed by the state values from ButtonFlagsToState; a slot holds a Bitmap or
    ''' Nothing, and Redraw checks with TypeOf before using it.
    ''' </summary>
    Private m_bmpImage(7) As Object 'Bitmap for Main Area
    Private m_bmpIconImage(7) As Object 'Bitmap for Icon Area (lower right)
    Private m_iIndex As Integer = -1

#End Region

#Region "Private Subroutines"
    Dim e As System.Windows.Forms.PaintEventArgs = Nothing

    ''' <summary>
    ''' Tick count recorded when the over flag turns on; tmrOver_Tick measures the rollover timeout
    ''' from it.
    ''' </summary>
    Dim timerStartTicks As Long = 0
#End Region

    ''' <summary>
    ''' SetupStyle must run before the control paints; ReloadImages here only clears the slots
    ''' because RwPath is still empty.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetupStyle()
        ReloadImages()
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Replaces every flag at once and always repaints, unlike the single-flag properties, which
    ''' repaint only when the derived state changes.
    ''' </summary>
    Public Overloads Property Flags() As Integer
        Get
            Flags = m_iFlags
        End Get
        Set(ByVal Value As Integer)
            m_iFlags = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property Over() As Integer
        Get
            If (m_iFlags And bfOver) Then
                Over = 1
            Else
                Over = 0
            End If
        End Get

        Set(ByVal Value As Integer)
            ' Turns over on only for a non-zero value while bfNoOver is clear and over isn't
            ' already set, so the timeout clock starts on the transition and isn't restarted by
            ' repeated moves; clearing the flag stops the timer.
            If ((Value = 0) = False And (m_iFlags And bfNoOver) = False And (m_iFlags And bfOver) = False) Then
                m_iFlags = m_iFlags Or bfOver
                SetTimerOver()
            ElseIf (Value = 0 And (m_iFlags And bfOver)) Then
                m_iFlags = m_iFlags And (Not bfOver)
                ClearTimerOver()
            End If
            MayInvalidate()
        End Set
    End Property

    Public Property Down() As Integer
        Get
            If (m_iFlags And bfDown) Then
                Down = 1
            Else
                Down = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            ' Changes the bit only on a real transition; any non-zero value counts as pressed.
            If ((Value = 0) = False And (m_iFlags And bfDown) = False) Then
                m_iFlags = m_iFlags Or bfDown
            ElseIf (Value = 0 And (m_iFlags And bfDown)) Then
                m_iFlags = m_iFlags And (Not bfDown)
            End If
            MayInvalidate()
        End Set
    End Property

    Public Property Disabled() As Integer
        Get
            If (m_iFlags And bfDisabled) Then
                Disabled = 1
            Else
                Disabled = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            ' Any non-zero value sets the bit, because VB treats a non-zero Integer as True.
            If (Value) Then
                m_iFlags = m_iFlags Or bfDisabled
            Else
                m_iFlags = m_iFlags And (Not bfDisabled)
            End If
            MayInvalidate()
        End Set
    End Property

    Public Property Value() As Integer
        Get
            If (m_iFlags And bfOn) Then
                Value = 1
            Else
                Value = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            ' As with Disabled, any non-zero value turns the button on.
            If (Value) Then
                m_iFlags = m_iFlags Or bfOn
            Else
                m_iFlags = m_iFlags And (Not bfOn)
            End If
            MayInvalidate()
        End Set
    End Property

    Public Property RwPath() As String
        Get
            RwPath = m_sRwPath
        End Get
        Set(ByVal Value As String)
            m_sRwPath = Value
            ' Reloading discards every loaded bitmap, including one assigned through Image, before
            ' reading the new folder.
            ReloadImages()
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Must stay within 0 to 7, the eight slots of m_bmpIconImage, since Redraw indexes with it
    ''' directly.
    ''' </summary>
    Public Property RwIconState() As Integer
        Get
            RwIconState = m_iRwIconState
        End Get
        Set(ByVal Value As Integer)
            m_iRwIconState = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Drawn only when TitleTop and TitleBottom are both empty; see Redraw.
    ''' </summary>
    Public Property Title() As String
        Get
            Title = m_strTitle
        End Get
        Set(ByVal Value As String)
            m_strTitle = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property TitleTop() As String
        Get
            TitleTop = m_strTitleTop
        End Get
        Set(ByVal Value As String)
            m_strTitleTop = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property TitleBottom() As String
        Get
            TitleBottom = m_strTitleBottom
        End Get
        Set(ByVal Value As String)
            m_strTitleBottom = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Writes slot 0 only; a later ReloadImages call, from Load or a new RwPath, resets that slot
    ''' to Nothing or to the loaded file.
    ''' </summary>
    Public Property Image() As Bitmap
        Get
            Image = m_bmpImage(0)
        End Get
        Set(ByVal Value As Bitmap)
            m_bmpImage(0) = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Only stored; nothing here reads it or repaints.
    ''' </summary>
    Public Overloads Property Index() As Integer
        Get
            Index = m_iIndex
        End Get
        Set(ByVal Value As Integer)
            m_iIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' The margin and offset setters don't repaint; new values show at the next paint.
    ''' </summary>
    Public Property RwTextMarginX() As Integer
        Get
            RwTextMarginX = m_iRwTextMarginX
        End Get
        Set(ByVal Value As Integer)
            m_iRwTextMarginX = Value
        End Set
    End Property

    Public Property RwTextMarginY() As Integer
        Get
            RwTextMarginY = m_iRwTextMarginY
        End Get
        Set(ByVal Value As Integer)
            m_iRwTextMarginY = Value
        End Set
    End Property

    Public Property RwDownOffsetX() As Integer
        Get
            RwDownOffsetX = m_iRwDownOffsetX
        End Get
        Set(ByVal Value As Integer)
            m_iRwDownOffsetX = Value
        End Set
    End Property

    Public Property RwDownOffsetY() As Integer
        Get
            RwDownOffsetY = m_iRwDownOffsetY
        End Get
        Set(ByVal Value As Integer)
            m_iRwDownOffsetY = Value
        End Set
    End Property


    ''' <summary>
    ''' Font changes don't repaint either. DrawTitleInBox tries the large font first and falls back
    ''' to the small one; a null large font goes straight to the small one.
    ''' </summary>
    Public Property RwFontTitleLarge() As Font
        Get
            RwFontTitleLarge = m_oFontTitleLarge
        End Get
        Set(ByVal Value As Font)
            m_oFontTitleLarge = Value
        End Set
    End Property

    Public Property RwFontTitleSmall() As Font
        Get
            RwFontTitleSmall = m_oFontTitleSmall
        End Get
        Set(ByVal Value As Font)
            m_oFontTitleSmall = Value
        End Set
    End Property

    Public Property RwTextOnColor() As Color
        Get
            RwTextOnColor = m_oRwTextOnColor
        End Get
        Set(ByVal Value As Color)
            m_oRwTextOnColor = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwTextOffColor() As Color
        Get
            RwTextOffColor = m_oRwTextOffColor
        End Get
        Set(ByVal Value As Color)
            m_oRwTextOffColor = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwTextDisabledColor() As Color
        Get
            RwTextDisabledColor = m_oRwTextDisabledColor
        End Get
        Set(ByVal Value As Color)
            m_oRwTextDisabledColor = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwTextBottomColor() As Color
        Get
            RwTextBottomColor = m_oRwTextBottomColor
        End Get
        Set(ByVal Value As Color)
            m_oRwTextBottomColor = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property RwTextAlignment() As StringAlignment
        Get
            RwTextAlignment = m_eRwTextAlignment
        End Get
        Set(ByVal Value As StringAlignment)
            m_eRwTextAlignment = Value
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region "Events"

    Private Sub RolloverControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ReloadImages()
    End Sub

    Private Sub RolloverControl_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' With AutoSize on, resizes the control to the bitmap of the cached state. Either
        ' dimension is left alone when the background layout is Stretch or the state has no
        ' bitmap.
        If (Me.AutoSize = True AndAlso TypeOf m_bmpImage(m_iState) Is Bitmap) Then
            Dim bmp As Bitmap = CType(m_bmpImage(m_iState), Bitmap)
            If (Width <> bmp.Width And BackgroundImageLayout <> ImageLayout.Stretch) Then
                Width = bmp.Width
            End If
            If (Height <> bmp.Height And BackgroundImageLayout <> ImageLayout.Stretch) Then
                Height = bmp.Height
            End If
        End If
    End Sub


    Private Sub RolloverControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
    End Sub

    Private Sub RolloverControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        ' Clearing over here also stops tmrOver through the Over setter.
        Me.Over = 0
    End Sub

    ''' <summary>
    ''' Last pointer position seen by the move handler.
    ''' </summary>
    Public MouseX As Integer = 0
    Public MouseY As Integer = 0
    ''' <summary>
    ''' Set to 1 while a mouse button is held over the control (in MouseDown) and reset to 0 in
    ''' MouseUp; it switches MouseMove into hit-testing mode.
    ''' </summary>
    Dim ClickMode As Long = 0

    Private Sub RolloverControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If (ClickMode = 0) Then
            ' Both coordinates must change, so a purely horizontal or vertical move doesn't set
            ' over. Because the Over setter ignores repeats, this doesn't restart the timeout;
            ' once it lapses, the next diagonal move sets over again.
            If (MouseX <> e.X And MouseY <> e.Y) Then
                Over = 1
            End If
        ElseIf (ClickMode = 1) Then
            ' While pressed, over follows whether the pointer is inside the client rectangle, with
            ' the right and bottom edges excluded. Each change is drawn at once through
            ' CreateGraphics rather than waiting for the queued repaint.
            If (RectangleF.FromLTRB(0, 0, Width, Height).Contains(e.X, e.Y)) Then 'Mouse drift inside
                If (Over = 0) Then
                    Over = 1
                    Using g As Graphics = CreateGraphics()
                        Redraw(g)
                    End Using
                End If
            Else 'Mouse drift outside
                If (Over) Then
                    Over = 0
                    Using g As Graphics = CreateGraphics()
                        Redraw(g)
                    End Using
                End If
            End If
        End If
        MouseX = e.X
        MouseY = e.Y
    End Sub

    ''' <summary>
    ''' Handles the base class event because the class's own MouseDown event shadows that name.
    ''' </summary>
    Private Sub RolloverControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Me.Down = 1
        ClickMode = 1

        RaiseEvent MouseDown(Me, e)
    End Sub

    Private Sub RolloverControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Me.Down = 0
        ClickMode = 0
    End Sub


    Public ClickButton As Integer = 0
    Public ClickShift As Integer = 0
    Public ClickX As Integer = 0
    Public ClickY As Integer = 0

    Private Sub RolloverControl_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
    End Sub

    Public Sub SetTimerOver()
        ' Restarts the timeout clock on every call; the timer itself is enabled only if it is
        ' idle.
        timerStartTicks = GetTickCount()

        If (tmrOver.Enabled = False) Then
            tmrOver.Enabled = True
        End If
    End Sub

    Public Sub ClearTimerOver()
        If (tmrOver.Enabled = True) Then
            tmrOver.Enabled = False
        End If
    End Sub

    Private Sub tmrOver_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrOver.Tick
        ' The timer is disabled while checking and re-enabled only while the timeout hasn't
        ' passed, so it keeps polling until over is cleared.
        tmrOver.Enabled = False

        If (GetTickCount - timerStartTicks > BTN_ROLLOVER_TIMEOUT) Then
            Over = 0
        Else
            tmrOver.Enabled = True
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics 'The base class has already cleared the region.

        If (Me.Visible = True) Then
            Redraw(g)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the cached m_iState before choosing a bitmap, so Layout and MayInvalidate work
    ''' from the state last drawn.
    ''' </summary>
    Protected Sub Redraw(ByVal g As Graphics)
        Dim state As Integer
        Dim bValue As Boolean
        Dim drawn As Boolean
        Dim bmp As Bitmap

        bValue = ((m_iFlags And bfOn) <> 0)
        m_iState = ButtonFlagsToState(m_iFlags)
        state = m_iState

        drawn = TypeOf m_bmpImage(state) Is Bitmap
        ' Fallback when the exact state has no bitmap: the on image if the button is on and that
        ' image exists, otherwise the off image. Titles still get m_iState, not the fallback, for
        ' their colours.
        If (drawn = False And bValue = True And TypeOf m_bmpImage(bsOn) Is Bitmap) Then
            state = bsOn
            drawn = True
        ElseIf (drawn = False And TypeOf m_bmpImage(bsOff) Is Bitmap) Then
            state = bsOff
            drawn = True
        End If

        If (drawn = True) Then 'If bitmap has been created for this state then show it...
            bmp = m_bmpImage(state)

            ' Scales the bitmap to the control's size.
            g.DrawImage(bmp, 0, 0, Me.Width, Me.Height)

        Else
            ' Placeholder when no bitmap exists: a blue fill with a red border and a red X across
            ' the corners.
            Dim fillColor As Color = Color.CornflowerBlue
            Dim borderColor As Color = Color.Red
            g.FillRectangle(New Pen(fillColor).Brush, 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawRectangle(New Pen(borderColor), 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawLine(New Pen(borderColor), 0, 0, Me.Width - 1, Me.Height - 1)
            g.DrawLine(New Pen(borderColor), 0, Me.Height - 1, Me.Width - 1, 0)
        End If

        'NOTE: If a title area for the control is defined then draw it...
        Dim rect As New Rectangle(0, 0, Me.Width, Me.Height)
        ' Top and bottom titles take precedence over Title and split the height by integer
        ' division. Height 45 gives a top box 22 pixels high and a bottom box starting at 22, also
        ' 22 high.
        If (Len(m_strTitleTop) <> 0 Or Len(m_strTitleBottom) <> 0) Then
            rect.Height = Me.Height \ 2
            DrawTitleInBox(g, m_iState, rect, m_strTitleTop)
            rect.Y = Me.Height \ 2
            DrawTitleInBox(g, m_iState, rect, m_strTitleBottom)
        ElseIf (Len(m_strTitle) <> 0) Then
            DrawTitleInBox(g, m_iState, rect, m_strTitle)
        End If

        'NOTE: If an icon is specified for this button, then display the icon in the lower right of the button...
        state = m_iRwIconState
        ' The icon follows RwIconState, not the button state. A missing disabled icon falls back
        ' to the on icon; any other missing icon, or a disabled one with no on icon, falls back to
        ' the off icon; if neither exists, nothing is drawn.
        drawn = TypeOf m_bmpIconImage(state) Is Bitmap
        If (drawn = False And state = bsDisabled And TypeOf m_bmpIconImage(bsOn) Is Bitmap) Then
            state = bsOn
            drawn = True
        ElseIf (drawn = False And TypeOf m_bmpIconImage(bsOff) Is Bitmap) Then
            state = bsOff
            drawn = True
        End If

        If (drawn = True) Then 'If bitmap has been created for this state then show it...
            ' Drawn at natural size, inset from the lower-right corner: Width 100 with a 16-pixel
            ' icon puts its left edge at 100 - 5 - 16 = 79.
            bmp = m_bmpIconImage(state)
            'Icon Area
            g.DrawImage(bmp, _
                        Me.Width - BTN_ICON_OFFSET_X - bmp.Width, _
                        Me.Height - BTN_ICON_OFFSET_Y - bmp.Height, _
                        bmp.Width, _
                        bmp.Height)
        End If

    End Sub

    ''' <summary>
    ''' Fits sText in rect by trying the large font on one line, then the small font on one line,
    ''' then the small font wrapped over as many lines as fit, truncating the last. rect is passed
    ''' ByRef but isn't modified.
    ''' </summary>
    Private Sub DrawTitleInBox(ByVal g As Graphics, ByVal state As Integer, ByRef rect As Rectangle, ByVal sText As String)
        Dim bShowOn As Boolean
        Dim brushText As Brush
        Dim lLetter As Integer
        Dim lSpace As Integer
        Dim lLetterX As Integer
        Dim lLine As Integer
        Dim sAry(9) As String
        Dim lOffsetX As Integer = 0
        Dim lOffsetY As Integer = 0
        Dim sString As StringFormat = New StringFormat()
        Dim ulOffsetX As Integer
        Dim sngHeight As Single
        Dim lineHeight As Integer
        Dim lineCount As Integer
        Dim lineStartY As Integer
        Dim sngX As Single
        Dim lLines As Integer
        Dim lLineHeight As Single

        lineCount = 0
        lineStartY = 0

        ' Down reads the down bit, so pressed text shifts by the RwDownOffset values.
        If (Down <> 0) Then
            lOffsetX = m_iRwDownOffsetX
            lOffsetY = m_iRwDownOffsetY
        Else
            lOffsetX = 0
            lOffsetY = 0
        End If

        bShowOn = ((m_iFlags And bfOn) <> 0)

        ' Colour priority: bottom box, then checked, then disabled (bsDisabled), then the normal
        ' colour. Checked text keeps the on-colour even when the button is also disabled.
        If (rect.Y <> 0) Then
            ' rect.Y is non-zero only for the bottom box from Redraw, which is how that box gets
            ' its own colour.
            brushText = New Pen(m_oRwTextBottomColor).Brush
        ElseIf (bShowOn = True) Then
            brushText = New Pen(m_oRwTextOnColor).Brush
        ElseIf (state = bsDisabled) Then
            brushText = New Pen(m_oRwTextDisabledColor).Brush
        Else
            brushText = New Pen(m_oRwTextOffColor).Brush
        End If

        'Set Alignment based on property
        sString.Alignment = m_eRwTextAlignment

        ' StringFormat alignment positions the text around this X: centred text is centred on the
        ' midpoint, near text starts at the margin, and far text ends at Width minus the margin.
        If (m_eRwTextAlignment = StringAlignment.Center) Then
            ulOffsetX = Me.Width \ 2
        ElseIf (m_eRwTextAlignment = StringAlignment.Near) Then
            ulOffsetX = m_iRwTextMarginX
        ElseIf (m_eRwTextAlignment = StringAlignment.Far) Then
            ulOffsetX = Me.Width - m_iRwTextMarginX
        End If

        Dim lFontLength As Single
        Dim found As Boolean = False
        If (IsNothing(m_oFontTitleLarge) <> True) Then
            Dim output As SizeF = g.MeasureString(sText, m_oFontTitleLarge)
            lFontLength = output.Width
            sngHeight = output.Height
            ' The text fits when its measured width is within the box width less the X margin; a
            ' 100-pixel box allows 97 pixels.
            If (lFontLength <= rect.Width - m_iRwTextMarginX) Then
                found = True
            End If
        End If

        If (found = True) Then

            ' Centres vertically using the measured height: a 24-pixel box and 18-pixel text put
            ' the top at rect.Y + 3, plus any press offset.
            g.DrawString(sText, _
                        m_oFontTitleLarge, _
                        brushText, _
                        BTN_TEXT_OFFSET_L_X + _
                           lOffsetX + _
                           ulOffsetX, _
                        BTN_TEXT_OFFSET_L_Y + _
                           lOffsetY + _
                           rect.Y + _
                           ((rect.Height - sngHeight) / 2), _
                        sString)
        Else

            Dim output As SizeF = g.MeasureString(sText, m_oFontTitleSmall)
            lFontLength = output.Width
            sngHeight = output.Height

            ' The line step is the rounded small-font height less 3, which tightens wrapped lines.
            lineHeight = CInt(sngHeight) + BTN_TEXT_LINE_HEIGHT_S_Y
            If (lFontLength <= rect.Width - m_iRwTextMarginX) Then
                g.DrawString(sText, _
                          m_oFontTitleSmall, _
                          brushText, _
                        BTN_TEXT_OFFSET_S_X + _
                           lOffsetX + _
                           ulOffsetX, _
                        BTN_TEXT_OFFSET_S_Y + _
                           lOffsetY + _
                           rect.Y + _
                           ((rect.Height - sngHeight) / 2), _
                          sString)

            Else

                ' Number of lines that fit: a 50-pixel box, a Y margin of 3 and an 11-pixel step
                ' give 47 \ 11 = 4. A box shorter than one step gives 0, the loops below don't run
                ' and nothing is drawn.
                lLines = (rect.Height - m_iRwTextMarginY) \ lineHeight
                ' sAry holds ten lines, so a taller box still lays out at most ten.
                If (lLines > sAry.Length) Then lLines = sAry.Length
                ' With room for only one line, the text is shortened with TruncateString to the
                ' box width and centred like the single-line case.
                If (lLines = 1) Then
                    'Text must be truncated to fit.
                    sAry(0) = TruncateString(g, sText, m_oFontTitleSmall, rect.Width - m_iRwTextMarginX, True)

                    g.DrawString(sAry(0), _
                          m_oFontTitleSmall, _
                          brushText, _
                        BTN_TEXT_OFFSET_S_X + _
                           lOffsetX + _
                           ulOffsetX, _
                        BTN_TEXT_OFFSET_S_Y + _
                           lOffsetY + _
                           rect.Y + _
                           ((rect.Height - sngHeight) / 2), _
                          sString)

                    Exit Sub
                End If

                'This string will be wrapped to more than one line.
                sAry(0) = sText.Trim()
                ' Each pass splits the current slot: the fitting part stays and the rest moves to
                ' the next slot. The loop stops at the first empty slot, leaving lineCount at the
                ' number of lines filled.
                For lLine = 0 To lLines - 1
                    Dim sLine As String
                    sLine = sAry(lLine)
                    If (Len(sLine) = 0) Then
                        Exit For
                    End If

                    ' Every line but the last is split. Since lLine + 1 is at most lLines - 1 and
                    ' lLines is capped at ten, the next slot stays inside sAry.
                    If (lLine < lLines - 1) Then
                        lLetterX = 0
                        lSpace = 0
                        ' Grows the prefix one character at a time until it is too wide,
                        ' remembering the longest fitting length and the last space inside it.
                        For lLetter = 1 To Len(sLine)

                            Dim output2 As SizeF = g.MeasureString(Microsoft.VisualBasic.Strings.Left(sLine, lLetter), m_oFontTitleSmall)
                            If (output2.Width <= rect.Width - m_iRwTextMarginX) Then
                                'Display resulting string on this line.
                                lLetterX = lLetter
                                If (Mid(sLine, lLetter, 1) = " ") Then
                                    lSpace = lLetter
                                End If
                            Else
                                'If the text will not fit on this line, exit loop
                                Exit For
                            End If
                        Next lLetter

                        ' Breaks at the last fitting space, dropping it, or else hard-breaks at
                        ' the longest fitting prefix. For "Save All Files" with room for 11
                        ' characters, the space at 9 gives "Save All" and "Files". A line that
                        ' fits whole but contains a space still breaks at its last space.
                        If (lSpace <> 0) Then
                            sAry(lLine) = Microsoft.VisualBasic.Strings.Left(sLine, lSpace - 1).Trim()  ' display so far
                            sAry(lLine + 1) = Mid(sLine, lSpace + 1).Trim() ' put remainder to display on next line
                        Else
                            sAry(lLine) = Microsoft.VisualBasic.Strings.Left(sLine, lLetterX).Trim()  ' display so far
                            sAry(lLine + 1) = Mid(sLine, lLetterX + 1).Trim() ' put remainder to display on next line
                        End If
                    Else
                        ' The last available line is truncated rather than split.
                        sAry(lLine) = TruncateString(g, sLine, m_oFontTitleSmall, rect.Width - m_iRwTextMarginX, True)
                    End If

                    lineCount = lLine + 1
                Next lLine

                'Need To Center Lines
                lLineHeight = rect.Height / 2 - ((lineCount * lineHeight) / 2)
                ' Centres the block at half the box height minus half the block height, less 3. A
                ' 50-pixel box with two 11-pixel lines gives 25 - 11 - 3 = 11; adding the Y margin
                ' less 1 starts the lines at 13 and 24 below rect.Y, before the press offset.
                lLineHeight = lLineHeight + BTN_TEXT_LINE_HEIGHT_S_Y

                For lLine = 0 To lineCount - 1
                    sngX = ulOffsetX

                    g.DrawString(sAry(lLine), _
                          m_oFontTitleSmall, _
                          brushText, _
                        BTN_TEXT_OFFSET_S_X + _
                           lOffsetX + _
                           sngX, _
                           lLineHeight + m_iRwTextMarginY - 1 + _
                        BTN_TEXT_OFFSET_S_Y + _
                           lOffsetY + _
                           rect.Y + _
                           (lineHeight * lLine), _
                          sString)

                Next lLine
            End If
        End If

    End Sub

#End Region

#Region "Public Subroutines"

    ''' <summary>
    ''' The control paints itself inside WM_PAINT and is double buffered to avoid flicker.
    ''' ResizeRedraw repaints the whole control on resize, since the bitmap is scaled to size, and
    ''' UpdateStyles applies the changed styles.
    ''' </summary>
    Private Sub SetupStyle()
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)

        Me.SetStyle(ControlStyles.UserPaint Or _
                 ControlStyles.AllPaintingInWmPaint Or _
                 ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()
    End Sub

    ''' <summary>
    ''' Clears both bitmap arrays before loading, so an empty RwPath or a missing file leaves
    ''' Nothing and Redraw falls back.
    ''' </summary>
    Private Sub ReloadImages()
        Dim state As Integer
        For state = 0 To bsCount - 1
            m_bmpImage(state) = Nothing
        Next

        'Bitmap(s) are at a location on the DRIVE - load them in.
        If (m_sRwPath <> "") Then
            For state = 0 To bsCount - 1
                ' Main images are named by state number in the RwPath folder; when both the PNG
                ' and the BMP exist for a state, the PNG is used.
                Dim sImage As String = m_sRwPath & "\" & state & ".bmp"
                Dim sImagePng As String = m_sRwPath & "\" & state & ".png"

                If (System.IO.File.Exists(sImage) = True Or System.IO.File.Exists(sImagePng) = True) Then
                    If (System.IO.File.Exists(sImagePng) = True) Then sImage = sImagePng
                    Try
                        ' A file that fails to load is skipped silently, leaving its slot Nothing.
                        Dim bmp As Bitmap = ReadBitmapFromFile(sImage, False)
                        m_bmpImage(state) = bmp
                    Catch
                    End Try
                End If
                ' NOTE: For now we are not using TransparentColor=activate shape and picture
            Next
        End If

        For state = 0 To bsCount - 1
            m_bmpIconImage(state) = Nothing
        Next

        'Bitmap(s) are at a location on the DRIVE - load them in.
        If (m_sRwPath <> "") Then
            For state = 0 To bsCount - 1
                ' Icons are PNG only, kept in an Icon subfolder and numbered by state like the
                ' main images.
                Dim sImage As String = m_sRwPath & "\Icon\" & state & ".png"

                If (System.IO.File.Exists(sImage) = True) Then
                    Try
                        Dim bmp As Bitmap = ReadBitmapFromFile(sImage, False)
                        m_bmpIconImage(state) = bmp
                    Catch
                    End Try
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Repaints only when the derived state changes, so a flag flip that leaves the state alone,
    ''' such as over while disabled, costs no repaint.
    ''' </summary>
    Public Sub MayInvalidate()
        Dim oldState As Long
        oldState = m_iState
        m_iState = ButtonFlagsToState(m_iFlags)
        If (m_iState <> oldState) Then
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Folds the flags into one state with a fixed priority. When on: disabled, then over, else
    ''' plain on, and down is ignored. When off: disabled, then down, then over, else off. Combined
    ''' states are sums of the base constants and index the bitmap arrays; flags is ByRef but only
    ''' read.
    ''' </summary>
    Public Function ButtonFlagsToState(ByRef flags As Integer) As Integer
        Dim iRet As Integer
        If (flags And bfOn) <> 0 Then
            If (flags And bfDisabled) <> 0 Then
                iRet = bsOn + bsDisabled
            ElseIf (flags And bfOver) <> 0 Then
                iRet = bsOn + bsOver
            Else
                iRet = bsOn
            End If
        Else
            If (flags And bfDisabled) <> 0 Then
                iRet = bsDisabled
            ElseIf (flags And bfDown) <> 0 Then
                iRet = bsDown
            ElseIf (flags And bfOver) <> 0 Then
                iRet = bsOver
            Else
                iRet = bsOff
            End If
        End If
        ButtonFlagsToState = iRet
    End Function

#End Region

End Class
