''' <summary>
''' This user control wraps the RichTextBox RTF with a painted line-number sidebar. The hidden
''' RTF_Temp is a scratch buffer where one line at a time is colored before being copied back.
''' </summary>
Public Class evnora_CodeBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        SetStyle(ControlStyles.UserPaint, True)
        ' These styles double-buffer the painting, skip the separate background erase, and
        ' repaint on resize, which cuts flicker.
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    'Win API Declarations
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Const EM_LINEINDEX As Short = 187
    Private Const EM_LINEFROMCHAR As Short = 201
    Private Const WM_USER As Long = 1024
    ''' <summary>
    ''' WM_USER is 1024, so this is 1062.
    ''' </summary>
    Private Const EM_POSFROMCHAR As Long = WM_USER + 38
    '----------------------------------------------------------------------

    'EVENTS
    Public Event SelectionChanged()
    '----------------------------------------------------------------------

    'GLOBAL VARIABLES FOR THE RICHTEXTBOX
    Private RTF_FirstVisibleLine As Integer
    ''' <summary>
    ''' This holds the keyword list with its delimiter swapped for "|", ready to drop into a
    ''' regex alternation.
    ''' </summary>
    Private RegexKeywordList As String
    Private CurrentPosition As Integer
    ''' <summary>
    ''' CurrentPosition is the caret at the last key-up and StartPosition the one before.
    ''' Together they bound the text to recolor after an edit.
    ''' </summary>
    Private StartPosition As Integer
    Private PasteFlag As Boolean
    Private UndoFlag As Boolean
    Private UndoHistory As String
    ''' <summary>
    ''' A value of -1 marks that there is no snapshot, or that Undo has already used it.
    ''' </summary>
    Private UndoHistoryPosition As Integer = -1

    'GLOBAL VARIABLES FOR THE SIDEBAR
    Dim m_Sidebar_ShowLineNumbers As Boolean = True
    Dim m_Sidebar_BackGroundColor As System.Drawing.Color = System.Drawing.Color.Gray
    Dim m_Sidebar_ForeColor As System.Drawing.Color = System.Drawing.Color.White
    Dim m_Sidebar_Brush As New SolidBrush(System.Drawing.Color.White)
    Dim m_Sidebar_Font As New System.Drawing.Font("Verdana", 7)

    'GLOBAL VARIABLES FOR THE TEXT EDITOR
    Dim m_TextEditor_NormalTextColor As System.Drawing.Color = System.Drawing.Color.Black
    Dim m_TextEditor_KeywordTextColor As System.Drawing.Color = System.Drawing.Color.Blue
    Dim m_TextEditor_CommentTextColor As System.Drawing.Color = System.Drawing.Color.Green
    Dim m_TextEditor_Font As New System.Drawing.Font("Verdana", 8)
    Dim m_TextEditor_KeywordList As String = ""
    Dim m_TextEditor_KeywordDelimiter As String = ""
    Dim m_TextEditor_CommentCharacter As String = ""
    Dim m_TextEditor_ColorCode As Boolean = False

    'PUBLIC VARIABLES USED AS GLOBAL VALUES WITH OTHER APPLICATIONS
    Dim SidebarGraphics As Graphics
    ''' <summary>
    ''' DrawLineNumber reads slots 1 to 5 as bookmarked line numbers; an empty string marks a
    ''' free slot.
    ''' </summary>
    Public BMLines(5) As String
    '----------------------------------------------------------------------

    'RICHTEXTBOX EVENTS
    Private Sub RTF_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTF.VScroll
        ' The sidebar is repainted so the numbers follow the scrolled text.
        If m_Sidebar_ShowLineNumbers = True Then
            LockUpdate(True)
            Panel_LineNumbers.Invalidate()
            LockUpdate(False)
        End If
    End Sub

    Private Sub RTF_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTF.SelectionChanged
        Dim fVLine As Integer = modRTF_Net.FirstVisibleLine(RTF)

        If Me.RTF_FirstVisibleLine < fVLine Then
            Me.RTF_FirstVisibleLine = fVLine
            If m_Sidebar_ShowLineNumbers = True Then
                LockUpdate(True)
                Panel_LineNumbers.Invalidate()
                LockUpdate(False)
            End If
        End If

        RaiseEvent SelectionChanged()
    End Sub

    Private Sub RTF_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTF.Resize
        If m_Sidebar_ShowLineNumbers = True Then
            LockUpdate(True)
            Panel_LineNumbers.Invalidate()
            LockUpdate(False)
        End If

        ' RTF fills the control, so its resize is raised as this control's Resize.
        OnResize(e)
    End Sub

    Private Sub RTF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RTF.KeyDown
        Dim UpdateFlag As Boolean = False

        'SET HOW SOME KEY COMBINATIONS WILL AFFECT THE TEXT
        PasteFlag = False
        UndoFlag = False
        ' Ctrl+A keeps the current Modified value so select-all never triggers a recolor on
        ' key-up. Cut, paste and undo force Modified True so KeyUp acts on them.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.A
                    'Select All, Do Nothing.
                    RTF.Modified = RTF.Modified
                Case Keys.X
                    'Cut
                    RTF.Modified = True
                    UpdateFlag = True
                Case Keys.V
                    'Paste
                    PasteFlag = True
                    RTF.Modified = True
                    UpdateFlag = True
                Case Keys.Z
                    'Undo
                    UndoFlag = True
                    RTF.Modified = True
                    UpdateFlag = True
                Case Else
                    'Do Nothing
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Alt, Keys.Apps, Keys.Attn, Keys.BrowserBack, Keys.BrowserFavorites, Keys.BrowserForward, Keys.BrowserHome, Keys.BrowserRefresh, Keys.BrowserSearch, Keys.BrowserStop, Keys.Cancel, Keys.Capital, Keys.CapsLock, Keys.Clear, Keys.Control, Keys.ControlKey, Keys.Crsel, Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9, Keys.Down, Keys.End, Keys.EraseEof, Keys.Escape, Keys.Execute, Keys.Exsel, Keys.F1, Keys.F10, Keys.F11, Keys.F12, Keys.F13, Keys.F14, Keys.F15, Keys.F16, Keys.F17, Keys.F18, Keys.F19, Keys.F2, Keys.F20, Keys.F21, Keys.F22, Keys.F23, Keys.F24, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7, Keys.F8, Keys.F9, Keys.FinalMode, Keys.HangulMode, Keys.HangulMode, Keys.HanjaMode, Keys.Help, Keys.Home, Keys.IMEAccept, Keys.IMEConvert, Keys.IMEModeChange, Keys.IMENonconvert, Keys.Insert, Keys.JunjaMode, Keys.KanaMode, Keys.KanjiMode, Keys.KeyCode, Keys.LaunchApplication1, Keys.LaunchApplication2, Keys.LaunchMail, Keys.LButton, Keys.LControlKey, Keys.Left, Keys.LMenu, Keys.LShiftKey, Keys.LWin, Keys.MButton, Keys.MediaNextTrack, Keys.MediaPlayPause, Keys.MediaPreviousTrack, Keys.MediaStop, Keys.Menu, Keys.Modifiers, Keys.Next, Keys.NoName, Keys.None, Keys.NumLock, Keys.Pa1, Keys.Next, Keys.Prior, Keys.Pause, Keys.Play, Keys.Print, Keys.Snapshot, Keys.Prior, Keys.ProcessKey, Keys.RButton, Keys.RControlKey, Keys.Right, Keys.RMenu, Keys.RShiftKey, Keys.RWin, Keys.Scroll, Keys.Select, Keys.SelectMedia, Keys.Shift, Keys.ShiftKey, Keys.Snapshot, Keys.Up, Keys.VolumeDown, Keys.VolumeMute, Keys.VolumeUp, Keys.XButton1, Keys.XButton2, Keys.Zoom
                    'All of these keys should not have an affect on the text
                    RTF.Modified = RTF.Modified
                Case Else
                    'All other keys should have an affect on the text
                    RTF.Modified = True
            End Select

            'SAVE THE RICHTEXTBOX STATE TO ALLOW UNDO
            UndoHistory = RTF.Rtf
            UndoHistoryPosition = RTF.SelectionStart
        End If

        'UPDATE LINE NUMBERS IF UPDATEFLAG IS TRUE
        If m_Sidebar_ShowLineNumbers = True Then
            ' The line count can only change on Delete, Backspace, Enter, or Ctrl+X/V/Z. Only
            ' those repaint the sidebar.
            If (e.KeyCode = Keys.Delete) Or (e.KeyCode = Keys.Back) Or (e.KeyCode = Keys.Enter) Or (UpdateFlag = True) Then
                LockUpdate(True)
                Panel_LineNumbers.Invalidate()
                LockUpdate(False)
            End If
        End If

        ' Key events are forwarded so handlers on this control see keys typed into RTF.
        Me.OnKeyDown(e)
    End Sub

    Private Sub RTF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RTF.KeyPress
        'RAISE THE CONTROL'S KEYPRESS EVENT
        Me.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' StartPosition takes the previous key-up caret before CurrentPosition is refreshed. The
    ''' two then span the text entered since the last key-up. Example: caret 10 before Ctrl+V
    ''' and 40 after gives the range 10 to 40, which ParsePastedText recolors line by line.
    ''' </summary>
    Private Sub RTF_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RTF.KeyUp
        StartPosition = CurrentPosition
        CurrentPosition = RTF.SelectionStart

        ' ParseText sets RTF.Modified back to False. A key-up with no edit in between (such as
        ' an arrow key) therefore skips reparsing.
        If (m_TextEditor_ColorCode = True) And (RTF.Modified = True) Then
            If UndoFlag = False Then
                If PasteFlag = False Then
                    'PARSE CURRENT LINE AND COLOR THE CODE
                    ParseText(modRTF_Net.LineText(RTF))
                    RTF.SelectionStart = CurrentPosition
                    ' The caret is put back and the typing color reset to normal. Without
                    ' this, the next typed character would take the color of the keyword or
                    ' comment just before it.
                    RTF.SelectionColor = m_TextEditor_NormalTextColor
                Else
                    'PASTE FLAG IS TRUE, SO VERIFY THAT THE TEXT WAS PASTED
                    If IsPastedText() = True Then
                        'TEXT WAS PASTED, SO PARSE THE TEXT TO COLOR THE CODE
                        ParsePastedText(False)
                    End If

                    'RESET PASTEFLAG
                    PasteFlag = False
                End If
            Else
                'UNDO FLAG IS TRUE
                Undo()
            End If
        End If

        Me.OnKeyUp(e)
    End Sub

    Private Sub RTF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTF.TextChanged
        Me.OnTextChanged(e)
    End Sub

    'SIDEBAR EVENTS
    Private Sub Panel_LineNumbers_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_LineNumbers.Paint
        SidebarGraphics = e.Graphics

        If m_Sidebar_ShowLineNumbers = True Then
            DrawLineNumber(e.Graphics, modRTF_Net.FirstVisibleLine(RTF))
        End If
    End Sub
    '----------------------------------------------------------------------

    'USERCONTROL EVENTS
    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        ' Focus is passed to RTF so typing goes straight into the editor.
        RTF.Focus()
    End Sub
    '----------------------------------------------------------------------

    'FRAME EVENTS
    Private Sub Panel_Frame_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_Frame.MouseEnter
        ' The child controls cover the whole surface, so their mouse events are forwarded to
        ' raise this control's events.
        Me.OnMouseEnter(e)
    End Sub

    Private Sub Panel_Frame_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_Frame.MouseLeave
        Me.OnMouseLeave(e)
    End Sub

    Private Sub Panel_Frame_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_Frame.MouseMove
        Me.OnMouseMove(e)
    End Sub
    '----------------------------------------------------------------------

    'SPLITTER EVENTS
    Private Sub Splitter_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Splitter.MouseMove
        Me.OnMouseMove(e)
    End Sub
    '----------------------------------------------------------------------

    'SIDEBAR EVENTS
    Private Sub Panel_LineNumbers_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_LineNumbers.MouseEnter
        Me.OnMouseEnter(e)
    End Sub

    Private Sub Panel_LineNumbers_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_LineNumbers.MouseMove
        Me.OnMouseMove(e)
    End Sub

    Private Sub Panel_LineNumbers_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_LineNumbers.MouseLeave
        Me.OnMouseLeave(e)
    End Sub
    '----------------------------------------------------------------------

    'RTF EVENTS
    Private Sub RTF_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTF.MouseEnter
        Me.OnMouseEnter(e)
    End Sub

    Private Sub RTF_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTF.MouseLeave
        Me.OnMouseLeave(e)
    End Sub

    Private Sub RTF_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTF.MouseMove
        Me.OnMouseMove(e)
    End Sub
    '----------------------------------------------------------------------

    'FRAME EVENTS FOR CLICK AND DOUBLE-CLICK MOUSE BUTTONS
    Private Sub Panel_Frame_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_Frame.MouseDown
        OnMouseDown(e)
    End Sub

    Private Sub Panel_Frame_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_Frame.MouseUp
        Me.OnMouseUp(e)
    End Sub

    Private Sub Panel_LineNumbers_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_LineNumbers.MouseDown
        OnMouseDown(e)
    End Sub

    Private Sub Panel_LineNumbers_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel_LineNumbers.MouseUp
        Me.OnMouseUp(e)
    End Sub

    Private Sub RTF_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTF.MouseDown
        OnMouseDown(e)
    End Sub

    Private Sub RTF_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RTF.MouseUp
        Me.OnMouseUp(e)
    End Sub
    '----------------------------------------------------------------------

    'USERCONTROL PROPERTIES
    'SIDEBAR PROPERTIES
    <System.ComponentModel.DescriptionAttribute("Gets and sets the visibility of the line number sidebar."), System.ComponentModel.CategoryAttribute("Line Numbering Sidebar")> Public Property Sidebar_ShowLineNumbers() As Boolean
        Get
            Return m_Sidebar_ShowLineNumbers
        End Get
        Set(ByVal Value As Boolean)
            'SET THE VISIBILITY OF THE SIDEBAR
            m_Sidebar_ShowLineNumbers = Value

            If m_Sidebar_ShowLineNumbers = True Then
                Panel_LineNumbers.Visible = True
                ' The splitter is shown and hidden together with the sidebar.
                Splitter.Visible = True
            Else
                Panel_LineNumbers.Visible = False
                Splitter.Visible = False
            End If
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the background color of the line number sidebar."), System.ComponentModel.CategoryAttribute("Line Numbering Sidebar")> Public Property Sidebar_BackgroundColor() As Color
        Get
            Return m_Sidebar_BackGroundColor
        End Get
        Set(ByVal Value As Color)
            'SET THE BACKCOLOR OF THE SIDEBAR
            m_Sidebar_BackGroundColor = Value

            Panel_LineNumbers.BackColor = m_Sidebar_BackGroundColor
            Splitter.BackColor = m_Sidebar_BackGroundColor
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the font color of the line number sidebar."), System.ComponentModel.CategoryAttribute("Line Numbering Sidebar")> Public Property Sidebar_ForeColor() As Color
        Get
            Return m_Sidebar_ForeColor
        End Get
        Set(ByVal Value As Color)
            'SET THE FORECOLOR OF THE SIDEBAR
            m_Sidebar_ForeColor = Value

            Panel_LineNumbers.ForeColor = m_Sidebar_ForeColor
            ' The sidebar draws through m_Sidebar_Brush, not ForeColor, so the brush must
            ' follow this value.
            m_Sidebar_Brush.Color = m_Sidebar_ForeColor
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the font of the line number sidebar."), System.ComponentModel.CategoryAttribute("Line Numbering Sidebar")> Public Property Sidebar_Font() As Font
        Get
            Return m_Sidebar_Font
        End Get
        Set(ByVal Value As Font)
            'SET THE FONT PROPERTY OF THE SIDEBAR
            m_Sidebar_Font = Value

            ' DrawLineNumber reads Panel_LineNumbers.Font. This assignment is what changes the
            ' drawn numbers and their row spacing.
            Panel_LineNumbers.Font = m_Sidebar_Font
        End Set
    End Property
    '----------------------------------------------------------------------

    'RICHTEXTBOX PROPERTIES
    <System.ComponentModel.DescriptionAttribute("Gets and sets the font color of the text editor for regular text."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_NormalTextColor() As Color
        Get
            Return m_TextEditor_NormalTextColor
        End Get
        Set(ByVal Value As Color)
            'SET THE FONT COLOR OF REGULAR TEXT
            m_TextEditor_NormalTextColor = Value

            ' RTF_Temp must match RTF in color and font. ParseText copies RTF_Temp's formatted
            ' text into RTF, so any mismatch would show up on every reparsed line.
            RTF.ForeColor = m_TextEditor_NormalTextColor
            RTF_Temp.ForeColor = m_TextEditor_NormalTextColor
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the font color of the text editor for keywords."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_KeywordTextColor() As Color
        Get
            ' The new color applies only to lines parsed afterward. Call RecolorCode to
            ' repaint existing text.
            Return m_TextEditor_KeywordTextColor
        End Get
        Set(ByVal Value As Color)
            'SET THE FONT COLOR OF KEYWORD TEXT
            m_TextEditor_KeywordTextColor = Value
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the font color of the text editor for comments."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_CommentTextColor() As Color
        Get
            Return m_TextEditor_CommentTextColor
        End Get
        Set(ByVal Value As Color)
            'SET THE COMMENT COLOR OF COMMENT TEXT
            m_TextEditor_CommentTextColor = Value
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the font of the text editor."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_Font() As Font
        Get
            Return m_TextEditor_Font
        End Get
        Set(ByVal Value As Font)
            'SET THE FONT PROPERTY OF THE TEXT EDITOR
            m_TextEditor_Font = Value

            RTF.Font = m_TextEditor_Font
            ' This keeps the hidden parse buffer's font equal to the editor's, so reparsed
            ' lines keep the editor font.
            RTF_Temp.Font = m_TextEditor_Font
        End Set
    End Property

    Public Overrides Property ContextMenu() As System.Windows.Forms.ContextMenu
        Get
            Return RTF.ContextMenu
        End Get
        Set(ByVal Value As System.Windows.Forms.ContextMenu)
            'SET THE CONTEXT MENU OF THE TEXT EDITOR
            RTF.ContextMenu = Value
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the border style of the text editor."), System.ComponentModel.CategoryAttribute("Appearance")> Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return Panel_Frame.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            'SET THE BORDERSTYLE OF THE FRAME
            Panel_Frame.BorderStyle = Value
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the keyword list."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_KeywordList() As String
        Get
            Return m_TextEditor_KeywordList
        End Get
        Set(ByVal Value As String)
            'SET THE KEYWORD LIST
            m_TextEditor_KeywordList = Value

            ' The list is rebuilt only when it is set. Set TextEditor_KeywordDelimiter first,
            ' because changing the delimiter later does not rebuild the list. Example:
            ' "if,else,while" with delimiter "," gives "if|else|while".
            RegexKeywordList = Replace(m_TextEditor_KeywordList, m_TextEditor_KeywordDelimiter, "|")
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the delimiter for the keyword list."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_KeywordDelimiter() As String
        Get
            Return m_TextEditor_KeywordDelimiter
        End Get
        Set(ByVal Value As String)
            'GET AND SET THE KEYWORD DELIMITER
            m_TextEditor_KeywordDelimiter = Value
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the character used signify a single line comment."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_CommentCharacter() As String
        Get
            Return m_TextEditor_CommentCharacter
        End Get
        Set(ByVal Value As String)
            'GET AND SET THE CHARACTER USED AS A COMMENT CHARACTER
            m_TextEditor_CommentCharacter = Value
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets the if code should be colored."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_ColorCode() As Boolean
        Get
            Return m_TextEditor_ColorCode
        End Get
        Set(ByVal Value As Boolean)
            'GET AND SET BOOLEAN VALUE FOR CODECOLORING
            m_TextEditor_ColorCode = Value
        End Set
    End Property

    <System.ComponentModel.DescriptionAttribute("Gets and sets if URLs should be automatically formated."), System.ComponentModel.CategoryAttribute("Text Editor")> Public Property TextEditor_DetectUrls() As Boolean
        Get
            Return RTF.DetectUrls
        End Get
        Set(ByVal Value As Boolean)
            'GET AND SET BOOLEAN VALUE FOR URL DETECTION
            RTF.DetectUrls = Value
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            'GET THE TEXT OF THE RICHTEXTBOX
            Return RTF.Text
        End Get
        Set(ByVal Value As String)
            'SET THE TEXT OF THE RICHTEXTBOX
            RTF.Text = Value
        End Set
    End Property

    Public WriteOnly Property SetRTF() As String
        Set(ByVal Value As String)
            'SET RICHTEXTBOX RTF
            RTF.Rtf = Value
        End Set
    End Property

    ''' <summary>
    ''' The Long value narrows to Integer when assigned to RTF. Values outside the Integer range
    ''' throw an OverflowException.
    ''' </summary>
    Public Property SelectionStart() As Long
        Get
            'GET THE SELECTIONSTART OF THE RICHTEXTBOX
            Return RTF.SelectionStart
        End Get
        Set(ByVal Value As Long)
            'SET THE SELECTIONSTART OF THE RICHTEXTBOX
            RTF.SelectionStart = Value
        End Set
    End Property

    Public Property SelectionLength() As Long
        Get
            'GET THE SELECTIONLENGTH OF THE RICHTEXTBOX
            Return RTF.SelectionLength
        End Get
        Set(ByVal Value As Long)
            'SET THE SELECTIONLENGTH OF THE RICHTEXTBOX
            RTF.SelectionLength = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is converted to HorizontalAlignment: 0 is left, 1 is right, 2 is center.
    ''' </summary>
    Public Property SelectionAlignment() As Long
        Get
            'GET THE TEXT ALIGNMENT
            Return RTF.SelectionAlignment
        End Get
        Set(ByVal Value As Long)
            'SET THE TEXT ALIGNMENT
            RTF.SelectionAlignment = Value
        End Set
    End Property

    Public Property SelectionColor() As Color
        Get
            'GET THE SELECTIONCOLOR OF THE RICHTEXTBOX
            Return RTF.SelectionColor
        End Get
        Set(ByVal Value As Color)
            'SET THE SELECTIONCOLOR OF THE RICHTEXTBOX
            RTF.SelectionColor = Value
        End Set
    End Property

    Public Property SelectionFont() As System.Drawing.Font
        Get
            'GET THE SELECTIONFONT OF THE RICHTEXTBOX
            Return RTF.SelectionFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            'SET THE SELECTIONFONT OF THE RICHTEXTBOX
            RTF.SelectionFont = Value
        End Set
    End Property
    '----------------------------------------------------------------------

    'USERCONTROL FUNCTIONS
    'RICHTEXTBOX FUNCTIONS
    Public Sub LoadFile(ByVal Path As String)
        'LOAD THE FILE INTO THE RICHTEXTBOX
        RTF.LoadFile(Path)

        'WIPE OUT THE UNDO HISTORY
        UndoHistory = Nothing
        UndoHistoryPosition = -1
    End Sub

    ''' <summary>
    ''' Loading drops the stored snapshot. The loaded text is not colored by keystroke handling,
    ''' so call RecolorCode afterward when coloring is on.
    ''' </summary>
    Public Sub LoadFile(ByVal Path As String, ByVal FileType As System.Windows.Forms.RichTextBoxStreamType)
        'LOAD THE FILE INTO THE RICHTEXTBOX
        RTF.LoadFile(Path, FileType)

        'WIPE OUT THE UNDO HISTORY
        UndoHistory = Nothing
        UndoHistoryPosition = -1
    End Sub

    Public Sub LoadFile(ByVal Data As System.IO.Stream, ByVal FileType As System.Windows.Forms.RichTextBoxStreamType)
        'LOAD THE FILE INTO THE RICHTEXTBOX
        RTF.LoadFile(Data, FileType)

        'WIPE OUT THE UNDO HISTORY
        UndoHistory = Nothing
        UndoHistoryPosition = -1
    End Sub

    Public Sub SaveFile(ByVal Path As String)
        'SAVE THE RICHTEXTBOX CONTENTS TO A FILE
        RTF.SaveFile(Path)
    End Sub

    Public Sub SaveFile(ByVal Path As String, ByVal FileType As System.Windows.Forms.RichTextBoxStreamType)
        'SAVE THE RICHTEXTBOX CONTENTS TO A FILE
        RTF.SaveFile(Path, FileType)
    End Sub

    Public Sub SaveFile(ByVal Data As System.IO.Stream, ByVal FileType As System.Windows.Forms.RichTextBoxStreamType)
        'SAVE THE RICHTEXTBOX CONTENTS TO A FILE
        RTF.SaveFile(Data, FileType)
    End Sub

    Public Sub Paste()
        'SAVE THE CURRENT STATE OF THE RICHTEXTBOX FOR THE UNDO HISTORY
        UndoHistory = RTF.Rtf
        UndoHistoryPosition = RTF.SelectionStart
        ' The recolored range starts where the text goes in, wherever the caret was at key-up.
        CurrentPosition = RTF.SelectionStart

        'PASTE THE CONTENTS OF THE CLIPBOARD INTO THE RICHTEXTBOX
        ' Mono's GetDataObject returns Nothing while the clipboard is empty, which ContainsData allows for.
        If Clipboard.ContainsData(DataFormats.Html) = True Then
            ' HTML clipboard data is pasted as plain text, so the source page's fonts and
            ' colors never enter the editor. Coloring then comes only from ParseText.
            RTF.Paste(DataFormats.GetFormat(DataFormats.Text))
        Else
            ' Mono's RichTextBox ends pasted RTF with a line break, so text is pasted as text.
            RTF.Paste(DataFormats.GetFormat(DataFormats.Text))
        End If

        'STYLIZE CODE IF PROPER PROPERTIES ARE True
        If (m_TextEditor_ColorCode = True) Then
            If Me.IsPastedText = True Then
                ParsePastedText(True)
            End If
        End If

        'RESET PASTEFLAG
        PasteFlag = False
    End Sub

    Public Sub Paste(ByVal clipFormat As System.Windows.Forms.DataFormats.Format)
        'SAVE THE CURRENT STATE OF THE RICHTEXTBOX FOR THE UNDO HISTORY
        UndoHistory = RTF.Rtf
        UndoHistoryPosition = RTF.SelectionStart
        ' The recolored range starts where the text goes in, wherever the caret was at key-up.
        CurrentPosition = RTF.SelectionStart

        'PASTE THE CONTENTS OF THE CLIPBOARD INTO THE RICHTEXTBOX
        RTF.Paste(clipFormat)

        'STYLIZE CODE IF PROPER PROPERTIES ARE True
        If (m_TextEditor_ColorCode = True) Then
            If Me.IsPastedText = True Then
                ParsePastedText(True)
            End If
        End If

        'RESET PASTEFLAG
        PasteFlag = False
    End Sub

    Public Sub Undo()
        'UNDO THE PREVIOUS ACTION
        If UndoHistoryPosition <> -1 Then
            ' This is single-level undo. The snapshot is RTF, so colors come back too. The
            ' position is set to -1 afterward, so a second Undo does nothing until a new
            ' snapshot is taken.
            RTF.Rtf = UndoHistory
            RTF.SelectionStart = UndoHistoryPosition

            'LINE NUMBER SIDEBAR PANEL
            If m_Sidebar_ShowLineNumbers = True Then
                LockUpdate(True)
                Panel_LineNumbers.Invalidate()
                LockUpdate(False)
            End If

            UndoFlag = False
            UndoHistoryPosition = -1
        End If
    End Sub

    Public Sub Copy()
        'COPY SELECTED TEXT TO THE CLIPBOARD
        RTF.Copy()
    End Sub

    Public Sub Cut()
        'SAVE THE CURRENT STATE OF THE RICHTEXTBOX FOR THE UNDO HISTORY
        UndoHistory = RTF.Rtf
        UndoHistoryPosition = RTF.SelectionStart

        'CUT THE SELECTED TEXT AND PASTE IT TO THE CLIPBOARD
        RTF.Cut()

        'LINE NUMBER SIDEBAR PANEL
        If m_Sidebar_ShowLineNumbers = True Then
            LockUpdate(True)
            Panel_LineNumbers.Invalidate()
            LockUpdate(False)
        End If
    End Sub

    Public Sub SelectAll()
        'SELECT ALL TEXT IN RICHTEXTBOX
        RTF.SelectAll()
    End Sub

    Public Sub SelectText(ByVal start As Integer, ByVal length As Integer)
        'SELECT A RANGE OF TEXT IN THE RICHTEXTBOX
        RTF.Select(start, length)
    End Sub

    Public Sub AppendText(ByVal text As String)
        'SAVE THE CURRENT STATE OF THE RICHTEXTBOX FOR THE UNDO HISTORY
        UndoHistory = RTF.Rtf
        UndoHistoryPosition = RTF.SelectionStart

        CurrentPosition = RTF.TextLength

        'APPEND TEXT TO RICHTEXTBOX
        RTF.AppendText(text)

        'STYLIZE CODE IF PROPER PROPERTIES ARE True
        If (m_TextEditor_ColorCode = True) Then
            ParsePastedText(True)
        End If
    End Sub

    Public Sub Clear()
        'SAVE THE CURRENT STATE OF THE RICHTEXTBOX FOR THE UNDO HISTORY
        UndoHistory = RTF.Rtf
        UndoHistoryPosition = RTF.SelectionStart

        'CLEAR THE RICHTEXTBOX OF ALL TEXT
        RTF.Clear()

        'LINE NUMBER SIDEBAR PANEL
        If m_Sidebar_ShowLineNumbers = True Then
            LockUpdate(True)
            Panel_LineNumbers.Invalidate()
            LockUpdate(False)
        End If
    End Sub

    Public Function Find(ByVal TextToFind As String) As Integer
        'FIND TEXT IN THE RICHTEXTBOX WITH NO OPTIONS SELECTED
        Return RTF.Find(TextToFind)
    End Function

    Public Function Find(ByVal TextToFind As String, ByVal Options As System.Windows.Forms.RichTextBoxFinds) As Integer
        'FIND TEXT IN THE RICHTEXTBOX
        Return RTF.Find(TextToFind, Options)
    End Function

    Public Function Find(ByVal TextToFind As String, ByVal StartPosition As Integer, ByVal Options As System.Windows.Forms.RichTextBoxFinds) As Integer
        'FIND TEXT IN THE RICHTEXTBOX
        Return RTF.Find(TextToFind, StartPosition, Options)
    End Function

    Public Function Find(ByVal TextToFind As String, ByVal StartPosition As Integer, ByVal EndPosition As Integer, ByVal Options As System.Windows.Forms.RichTextBoxFinds) As Integer
        'FIND TEXT IN THE RICHTEXTBOX
        Find = RTF.Find(TextToFind, StartPosition, EndPosition, Options)
        ' Mono's RichTextBox finds without selecting; the match is selected as on Windows.
        If Find <> -1 Then RTF.Select(Find, TextToFind.Length)
    End Function

    Public Function FirstVisibleLine() As Integer
        'RETURN THE FIRST VISIBLE LINE CURRENTLY DISPLAYED IN THE RICHTEXTBOX
        Return modRTF_Net.FirstVisibleLine(RTF)
    End Function

    Public Function LineCount() As Integer
        'RETURN THE TOTAL AMOUNT OF LINES OF TEXT IN THE RICHTEXTBOX
        Return modRTF_Net.LineCount(RTF)
    End Function

    Public Function LineLength() As Integer
        'RETURN THE LENGTH OF THE CURRENT LINE OF TEXT BEING EDITIED IN THE RICHTEXTBOX
        Return modRTF_Net.LineLength(RTF)
    End Function

    Public Function LineNumber() As Integer
        'RETURN THE LINE NUMBER OF THE LINE OF TEXT BEING EDITIED IN THE RICHTEXTBOX
        Return modRTF_Net.LineNumber(RTF)
    End Function

    Public Function LineStartPosition() As Integer
        'RETURN THE POSITION AT WHICH THE CURRENT LINE OF TEXT BEGINS
        Return modRTF_Net.LineStartPosition(RTF)
    End Function

    Public Function LineText() As String
        'RETURN THE CURRENTLY SELECTED LINE OF TEXT IN THE RICHTEXTBOX
        Return modRTF_Net.LineText(RTF)
    End Function

    ''' <summary>
    ''' The cast maps by numeric value. This enum and modRTF_Net.LinePosition must keep the same
    ''' values, End = 0 and Front = 1.
    ''' </summary>
    Public Sub GoToLine(ByVal LineNumber As Integer, ByVal LinePosition As LinePosition)
        'SET THE CURSOR POSITION AT THE START OF SPECIFIED LINE NUMBER IN THE SPECIFIERD POSITION
        modRTF_Net.GoToLine(RTF, LineNumber, CType(LinePosition, modRTF_Net.LinePosition))
    End Sub

    Public Sub GoToLine(ByVal LineNumber As Integer)
        'SET THE CURSOR POSITION AT THE END OF THE FIRST OCCURANCE OF THE SPECIFIED LINE NUMBER
        modRTF_Net.GoToLine(RTF, LineNumber, modRTF_Net.LinePosition.LinePosition_End)
    End Sub

    Public Sub RecolorCode()
        'RECOLOR CODE IF COLORCODE PROPERTY IS TRUE
        If m_TextEditor_ColorCode = True Then
            LockUpdate(True)

            'SAVE THE SELECTIONSTART OF THE RICHTEXTBOX
            Dim pos As Integer = RTF.SelectionStart

            CurrentPosition = Len(RTF.Text)
            StartPosition = 1
            ParsePastedText(False)

            'RESET SELECTIONSTART
            RTF.SelectionStart = pos

            LockUpdate(False)
        End If
    End Sub
    '----------------------------------------------------------------------

    'USERCONTROL FUNCTIONS THAT SHOULD NOT BE VISIBLE
    'DO NOT ALLOW CODE TO CHANGE THESE PROPERTIES OF THE MAIN CONTROL - USE *.TEXTEDITOR INSTEAD
    <System.ComponentModel.Browsable(False)> Overrides Public Property Font() As Font
        'THE FONT PROPERTY CAN ONLY BE CHANGED WITH "TEXTEDITOR_FONT" OR "LINENUMBER_FONT"
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> Overrides Public Property ForeColor() As System.Drawing.Color
        'THE FORECOLOR PROPERTY CAN ONLY BE CHANGED WITH "TEXTEDITOR_FORECOLOR" OR "LINENUMBER_FORECOLOR"
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> Overrides Public Property BackColor() As System.Drawing.Color
        'THE BACKCOLOR PROPERTY CAN ONLY BE CHANGED WITH "TEXTEDITOR_BACKCOLOR" OR "LINENUMBER_BACKCOLOR"
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> Overrides Public Property BackgroundImage() As System.Drawing.Image
        'DO NOT LET THE BACKGROUNDIMAGE PROPERTY TO BE CHANGED
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal Value As System.Drawing.Image)

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> Public Property SelectedText() As String
        Get
            'RETURN THE CURRENT SELECTED TEXT
            Return RTF.SelectedText
        End Get
        Set(ByVal Value As System.String)
            'SET THE CURRENT SELECTED TEXT
            RTF.SelectedText = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> Public Property SelectedRTF() As String
        Get
            'RETURN THE CURRENT SELECTED RTF
            Return RTF.SelectedRtf
        End Get
        Set(ByVal Value As System.String)
            'SET THE CURRENT SELECTED RTF
            RTF.SelectedRtf = Value
        End Set
    End Property
    '----------------------------------------------------------------------

    'PRIVATE SUBROUTINES
    'DRAWS THE LINE NUMBERS IN THE SIDEBAR
    Private Sub DrawLineNumber(ByVal g As Graphics, ByVal LineNumber As Integer)
        Dim y As Integer = 1
        Dim TotalLines As Integer

        'GET THE TOTAL AMOUNT OF LINES TO DRAW, AND SET LINENUMBER AS THE FIRST LINE TO DRAW
        TotalLines = modRTF_Net.LineCount(RTF)
        LineNumber += 1

        'CLEAR THE GRAPHICS AND LINE NUMBER PANEL
        g.Clear(m_Sidebar_BackGroundColor)
        Dim rect1 As New Rectangle(0, 0, Panel_LineNumbers.Width, Panel_LineNumbers.Height)
        Dim grad1 As New System.Drawing.Drawing2D.LinearGradientBrush(rect1, System.Drawing.Color.White, System.Drawing.Color.FromArgb(255, 196, 203, 219), System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        ' This fills through SidebarGraphics, which the Paint handler sets to the same Graphics
        ' as g. It must be assigned before DrawLineNumber runs.
        SidebarGraphics.FillRectangle(grad1, rect1)
        grad1.Dispose()

        'LOOP THROUGH EACH VISIBLE LINE AND PRINT IT TO THE GRAPHICS AND LINE NUMBER PANEL
        While (LineNumber <= (TotalLines))
            Dim Bookmarked As Boolean = False
            ' Each number is drawn level with the first character of its line in RTF.
            y = RTF.GetPositionFromCharIndex(RTF.GetFirstCharIndexFromLine(LineNumber - 1)).Y

            'CHECK BOOKMARK ARRAY TO SEE IF THE LINE SHOULD BE BOLDED
            For i As Integer = 1 To 5
                If (BMLines(i) <> "") Then
                    If (LineNumber = (CType(BMLines(i), Integer) + 1)) Then
                        Bookmarked = True
                        Exit For
                    Else
                        Bookmarked = False
                    End If
                End If
            Next
            Dim NewFont As New System.Drawing.Font(Panel_LineNumbers.Font, FontStyle.Bold)
            If (Bookmarked = True) Then
                g.DrawString(CStr(LineNumber), NewFont, Brushes.Blue, 3, y)
            Else
                g.DrawString(CStr(LineNumber), Panel_LineNumbers.Font, m_Sidebar_Brush, 3, y)
            End If
            NewFont.Dispose()
            LineNumber += 1

            'STOP PRINTING LINE NUMBERS AFTER THE PANEL IS FILLED
            If (y > (Panel_LineNumbers.DisplayRectangle.Height - 15)) Then
                Exit While
            End If
        End While
    End Sub
    '----------------------------------------------------------------------

    'COLOR CODING FUNCTIONS
    'PARSE A LINE OF TEXT
    Private Sub ParseText(ByVal Text As String)
        ' This colors one line in RTF_Temp and then swaps it over the caret's line in RTF,
        ' leaving RTF.Modified False afterward.
        Dim Parsing, InString, InComment As Boolean
        Dim c As String = ""
        Dim i, x, y As Integer

        'CREATE KEYWORD AND URL MATCHING EXPRESSIONS
        Dim match As System.Text.RegularExpressions.Match
        ' The pattern is "\b(" plus the keyword alternation plus ")\s*\b". Trailing whitespace
        ' joins a match when another word follows, so in "else if" the first match is "else "
        ' (5 characters). Keywords go in unescaped, so characters like "." or "(" in the list
        ' act as regex syntax.
        Dim WithKeywords As String = "\b(" & RegexKeywordList & ")\s*\b"

        'CLEAR RICHTEXTBOX_TEMP
        RTF_Temp.Clear()

        'SET TEXT OF RICHTEXTBOX_TEMP
        RTF_Temp.Text = Text
        x = 0
        y = 0
        i = 0
        InString = False
        InComment = False
        LockUpdate(True)
        'PARSE TEXT AND ADD FORMATING
        With RTF_Temp
            'COLOR KEYWORDS
            For Each match In System.Text.RegularExpressions.Regex.Matches(.Text, WithKeywords, System.Text.RegularExpressions.RegexOptions.Multiline)
                .Select(match.Index, match.Length)
                .SelectionColor = m_TextEditor_KeywordTextColor
                Parsing = True
            Next

            'COLOR STRINGS AS NORMAL TEXT
            WithKeywords = "\" & """" & "+.*" & "\" & """" & "+"
            For Each match In System.Text.RegularExpressions.Regex.Matches(.Text, WithKeywords, System.Text.RegularExpressions.RegexOptions.Singleline)
                .Select(match.Index, match.Length)
                .SelectionColor = m_TextEditor_NormalTextColor
                Parsing = True
                InString = True
            Next

            'COLOR COMMENTS IF COMMENT CHARACTER IS INSERTED IN THE SELECTION STRING
            x = InStr(.Text, m_TextEditor_CommentCharacter)
            'CHECK TO SEE IF A LINE OF TEXT HAS A COMMENT CHARACTER (INSTR FINDS AN EMPTY ONE AT 1)
            If x > 0 And m_TextEditor_CommentCharacter <> "" Then
                'CHECK TO SEE IF STRINGS ARE PROPERLY FORMATED
                If InString = False Then
                    'SINCE THERE ARE NO STRINGS, SET INCOMMENT TO TRUE AND HIGHLIGHT THE REST OF THE LINE AS COMMENTS
                    y = Len(.Text)
                    .Select((x - 1), y)
                    .SelectionColor = m_TextEditor_CommentTextColor
                    Parsing = True
                Else
                    'FIND COMBINATION OF STRINGS AND COMMENT CHARACTERS
                    InString = False
                    InComment = False

                    'PARSE EACH CHARACTER OF THE TEXT
                    For i = 1 To Len(.Text)
                        'SET C EQUAL TO THE CHARACTER AT POSITION I
                        c = Mid(.Text, i, 1)

                        'CHECK FOR STRING START AND STOP
                        If c = """" Then
                            ' Every quote flips the state, so a comment character counts only
                            ' when it lies outside quotes.
                            InString = Not InString
                        ElseIf (c & Mid(.Text, i + 1, (Len(m_TextEditor_CommentCharacter) - 1))) = m_TextEditor_CommentCharacter Then
                            If InString = False Then
                                'FOUND AN UNQUOTED COMMENT CHARACTER. HIGHLINE THE REST OF THE LINE
                                .Select((i - 1), Len(.Text))
                                .SelectionColor = m_TextEditor_CommentTextColor
                                Parsing = True
                            End If
                        End If
                    Next
                End If
            End If
        End With

        'APPLY FORMATING TO SELECTED RANGE OF TEXT IN SINGLE LINE RICHTEXTBOX
        RTF_Temp.SelectAll()
        ' A line with nothing matched is forced to normal color. That removes the old keyword
        ' color when a keyword is edited away.
        If Parsing = False Then
            'SET SELECTION OF RICHTEXTBOX_TEMP TO ENTIRE LINE OF TEXT
            RTF_Temp.SelectAll()

            'SET FORMATTING OF RICHTEXTBOX_TEMP TO NORMAL TEXT
            RTF_Temp.SelectionColor = m_TextEditor_NormalTextColor
        End If

        'SELECT THE ENTIRE LINE OF TEXT IN THE RICHTEXTBOX
        RTF.Select(modRTF_Net.LineStartPosition(RTF), modRTF_Net.LineLength(RTF))

        'SET RTFTEXT TO RICHTEXTBOX_TEMP
        RTF.SelectedRtf = RTF_Temp.SelectedRtf

        LockUpdate(False)
        'SET RICHTEXTBOX.MODIFIED TO FALSE
        RTF.Modified = False
    End Sub

    'CHECK TO SEE IF TEXT WAS CUT OR PASTED INTO THE RICHTEXTBOX
    Private Function IsPastedText() As Boolean
        ' This returns False as soon as the clipboard offers any of these non-text formats,
        ' even alongside text. It only inspects the clipboard's current contents, not what was
        ' inserted.
        If Clipboard.GetDataObject.GetDataPresent(DataFormats.Bitmap, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.Dib, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.Dif, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.EnhancedMetafile, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.FileDrop, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.MetafilePict, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.Palette, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.PenData, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.Riff, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.Serializable, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.SymbolicLink, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.Tiff, False) = True Or Clipboard.GetDataObject.GetDataPresent(DataFormats.WaveAudio, False) = True Then
            Return False
        Else
            Return True
        End If
    End Function

    'LOOP THROUGH PASTED TEXT AND COLOR THE CODE WHERE APPROPRIATE
    Private Sub ParsePastedText(ByVal UpdatePositionVariables As Boolean)
        Dim startline, endline, i As Integer

        LockUpdate(True)
        If UpdatePositionVariables = True Then
            ' Pass True only right after a programmatic edit that set CurrentPosition to where
            ' its text went in, so the range runs from there to the caret now. KeyUp and
            ' RecolorCode set both positions themselves and pass False.
            StartPosition = CurrentPosition
            CurrentPosition = RTF.SelectionStart
        End If

        'DETERMINE THE FIRST NEW LINE OF TEXT AND GET A LINE NUMBER THAT CONTAINS THE TEXT
        RTF.SelectionStart = StartPosition
        startline = modRTF_Net.LineNumber(RTF)

        'DETERMINE THE LAST NEW LINE OF TEXT AND GET A LINE NUMBER THAT CONTAINS THE TEXT
        RTF.SelectionStart = CurrentPosition
        endline = modRTF_Net.LineNumber(RTF)

        'LOOP THROUGH EACH LINE OF NEW TEXT PARSING AND COLORING AS NEEDED
        If endline > startline Then
            For i = startline To endline
                'GO TO LINE NUMBER
                modRTF_Net.GoToLine(RTF, (i + 1), modRTF_Net.LinePosition.LinePosition_End)

                'SET THE STARTPOSITION FOR THE LINE
                StartPosition = RTF.SelectionStart

                'PARSE AND COLOR THE CODE IN CURRENT LINE
                ParseText(modRTF_Net.LineText(RTF))
                RTF.SelectionStart = StartPosition
                RTF.SelectionColor = m_TextEditor_NormalTextColor
            Next

            'GO BACK TO THE LAST LINE IN THE LOOP
            RTF.SelectionStart = CurrentPosition
        Else
            'ONLY ONE LINE OF TEXT WAS PASTED
            ParseText(modRTF_Net.LineText(RTF))
            RTF.SelectionStart = CurrentPosition
            RTF.SelectionColor = m_TextEditor_NormalTextColor
        End If
        LockUpdate(False)
    End Sub
    '----------------------------------------------------------------------

    Public Function GotoBlock(ByVal sbn As String) As Long
        'INITIALIZE VARIABLES AND FUNCTION RESULT
        Dim PreChar As String
        Dim FuncIndex As Long = 0
        Dim foundLineText As String

        ' This returns the 1-based index of the first occurrence of sbn that stands alone on
        ' its line, once the line is trimmed and any "//" tail removed, and that follows a
        ' line feed, NUL or space. It returns -1 when there is none. The search itself ignores
        ' case. Example: in "x\n  main", sbn "main" returns 5.
        With RTF
            Do
                ' Each pass starts one character after the previous hit. InStr returns 0 once
                ' no further occurrence exists, which ends the search with -1.
                FuncIndex = InStr(CInt(FuncIndex + 1), .Text, sbn, CompareMethod.Text)

                'If InStr returns 0 then 'String' is not found, so exit the function
                If FuncIndex < 1 Then
                    Return -1
                End If

                'GET AND PRECEEDING CHARACTERS ASCII CODE ('String' at the start of text counts as after a NUL)
                PreChar = If(FuncIndex = 1, vbNullChar, Mid$(.Text, CInt((FuncIndex - 1)), 1))
                ' FuncIndex is 1-based, so as a 0-based character index it points one
                ' character past the match start. This stays on the same line while sbn is
                ' longer than one character.
                foundLineText = RTF.Lines.GetValue(RTF.GetLineFromCharIndex(FuncIndex)).ToString.Trim

                If InStr(foundLineText, "//") > 0 Then
                    foundLineText = Strings.Left(foundLineText, InStr(foundLineText, "//") - 1).Trim
                End If

                If foundLineText <> sbn Then GoTo Keep_Searching

                'CHECK IF THE PRECEEDING CHARACTER IS A LINE FEED, NULL OR SPACE
                If Not (PreChar = vbLf Or PreChar = vbNullChar Or PreChar = " ") Then GoTo Keep_Searching Else Exit Do
Keep_Searching:
            Loop

            'IF WE 'BREAK' HERE THEN A LEGAL INSTANCE OF 'String' WAS FOUND AND IS THE RETURN VALUE
            Return FuncIndex
        End With
    End Function

    ''' <summary>
    ''' This inserts a line break that carries over the current line's leading tabs. On the
    ''' first line, on a line without leading tabs, or with the caret at column 0, it inserts a
    ''' plain line break.
    ''' </summary>
    Public Sub AutoIndent()
        Dim leadingTabs As String
        Dim currentLine As Integer = RTF.GetLineFromCharIndex(RTF.SelectionStart)

        'an autoindent is only needed if the current line is not the first line
        If (Not currentLine = 0) Then
            'This gets the text of the current line for proccesing
            Dim OldLine As String = RTF.Lines.GetValue(currentLine)
            Dim CharPos As Integer = 1
            Dim TabCount As Integer = 0

            'reset the string for holding tabs
            leadingTabs = ""

            'loop through the leading tabs of the line, incriment the tabcount variable for each tab
            If (OldLine.StartsWith(vbTab)) Then
                ' Mid is 1-based, so CharPos walks character positions from 1 while TabCount
                ' counts the tabs. Example: "\t\tfoo" gives TabCount = 2.
                While (Mid(OldLine, CharPos, 1) = vbTab)
                    TabCount += 1
                    CharPos += 1
                End While
            Else
                RTF.SelectedText = vbLf
                Exit Sub
            End If

            'Cursor Index
            Dim CursorIndex As Integer = RTF.SelectionStart
            'First Character Index
            Dim FrstIndex As Integer = RTF.GetFirstCharIndexFromLine(currentLine)
            Dim cursorOffset As Integer = CursorIndex - FrstIndex

            If cursorOffset = 0 Then
                RTF.SelectedText = vbLf
                Exit Sub
            Else
                ' The slice starts at the character left of the caret. When it is blank, the
                ' caret first moves to the end of the line, so the break goes after any
                ' trailing whitespace. With the caret at the end of "\t\tfoo" the slice is
                ' empty.
                If (Mid(OldLine, cursorOffset, OldLine.Length - cursorOffset).Trim = "") Then
                    'End Of String
                    If (currentLine + 1) < RTF.Lines.Length Then
                        ' The start of the next line minus 1 is the end of the current line,
                        ' before its one-character line break.
                        RTF.SelectionStart = RTF.GetFirstCharIndexFromLine(currentLine + 1) - 1
                    Else
                        RTF.SelectionStart = RTF.TextLength
                    End If
                End If
            End If

            'this For Loop adds the tabs from the old line into a string used to hold tabs
            For x As Integer = 1 To TabCount
                leadingTabs += vbTab
            Next

            RTF.SelectedText = vbLf & leadingTabs
        Else
            'if the current line is the first one. Only add a new line to the text.
            RTF.SelectedText = vbLf
        End If
    End Sub

    Public Function GetCharIndex() As Long
        'Define Function Variables
        Dim LineNumber As Long

        ' EM_LINEFROMCHAR with wParam -1 returns the line of the caret, or of the selection
        ' start when text is selected. The result is the first character index of that line.
        LineNumber = SendMessage(RTF.Handle.ToInt32, EM_LINEFROMCHAR, -1, 0)
        Return RTF.GetFirstCharIndexFromLine(LineNumber)
    End Function

    Public Sub CommentBlock()
        'Define Function Variables
        Dim selLength As Long
        Dim i As Long
        Dim sline As Long
        Dim eline As Long
        Dim c As Long
        Dim newLength As Integer

        With RTF
            'Get the starting position of the selected text
            c = .SelectionStart

            'Get the length of the selected text (Mono's SelectionLength counts each line break as two)
            selLength = .SelectedText.Length

            'Find out what the starting line number is
            sline = .GetLineFromCharIndex(c)

            'Find out what the ending line number is (with no selection, the caret's line)
            eline = .GetLineFromCharIndex(c + Math.Max(selLength - 1, 0))

            'Add two slashes to the beginning of each line
            For i = sline To eline
                ' The line start is asked for again on every pass. Each inserted "//" shifts
                ' all later line starts by 2, so starts taken before the loop would be wrong
                ' from the second line on.
                c = SendMessage(.Handle.ToInt32, EM_LINEINDEX, CInt(i), 0)
                .SelectionStart = c
                .SelectionLength = 0
                .SelectedText = "//"
            Next

            .SelectionStart = .GetFirstCharIndexFromLine(CInt(sline))
            'Loop through the string until there is a line break
            'the 'newLength' variable stores this information
            If (eline = .GetLineFromCharIndex(.Text.Length)) Then
                'End Of String!
                newLength = (.Text.Length - .SelectionStart)
            Else
                ' This is the start of the next line minus 1, which ends the selection before
                ' the line break. Example: after commenting two lines, "ab\ncd\nef" becomes
                ' "//ab\n//cd\nef". The next line starts at 10, so the length is 10 - 1 - 0 =
                ' 9 and the selection is "//ab\n//cd".
                newLength = (.GetFirstCharIndexFromLine(CInt(eline + 1)) - 1 - .SelectionStart)

            End If

            'This code selects the text that was previously selected + 2 characters
            'The 'newLength' variable determines how many characters the selection should contain
            .SelectionLength = newLength
        End With
    End Sub

    ''' <summary>
    ''' This removes the first "//" found after leading whitespace on each selected line. Lines
    ''' without it are left unchanged. The lines are then reselected whole, as in CommentBlock.
    ''' </summary>
    Public Sub UnCommentBlock()
        'Define Function Vaiables
        Dim selLength As Long
        Dim i As Long
        Dim sline As Long
        Dim eline As Long
        Dim c As Long
        Dim count As Integer = 0
        Dim charIndex As Long
        Dim newLength As Integer

        'Get selection length and position
        With RTF
            c = .SelectionStart
            selLength = .SelectedText.Length
            sline = .GetLineFromCharIndex(c)
            eline = .GetLineFromCharIndex(c + Math.Max(selLength - 1, 0))

            'Loop through each line of the selection, check if it has too slashes
            'remove them if it does
            For i = sline To eline
                ' The line start is asked for again on every pass, because each removal shifts
                ' later lines back by 2.
                charIndex = SendMessage(.Handle.ToInt32, EM_LINEINDEX, CInt(i), 0)
                .SelectionStart = charIndex
                'Get the first non-empty character of the current line of text

                Dim j As Long = charIndex

                While (j < .Text.Length) AndAlso (Mid(.Text, j + 1, 1).Trim = "")
                    j = j + 1
                End While

                'Check to see if it has slashes
                If (Mid(.Text, j + 1, 2) = "//") Then
                    .SelectionStart = j
                    .SelectionLength = 2
                    .SelectedText = String.Empty
                    count += 1
                End If
            Next

            .SelectionStart = .GetFirstCharIndexFromLine(CInt(sline))
            'This will determine how many characters need to be selected by looking
            'for the first newline character after the last line of code being edited.
            'Sets the 'newLength' variable. Will not go further than the bottom of
            'the .Text
            If (eline = .GetLineFromCharIndex(.Text.Length)) Then
                'End Of String!
                newLength = (.Text.Length - .SelectionStart)
            Else
                newLength = (.GetFirstCharIndexFromLine(CInt(eline + 1)) - 1 - .SelectionStart)
            End If

            'Select the originally selected text MINUS 2 characters
            .SelectionLength = newLength
        End With
    End Sub

    Public Sub MultiTab()
        'Define Function Vaiables
        Dim selLength As Long
        Dim i As Long
        Dim sline As Long
        Dim eline As Long
        Dim c As Long
        Dim charIndex As Integer
        Dim newLength As Integer

        With RTF
            c = .SelectionStart
            selLength = .SelectedText.Length
            sline = .GetLineFromCharIndex(c)
            eline = .GetLineFromCharIndex(c + selLength - 1)

            ' A selection spanning several lines gets one tab per line and is reselected
            ' whole. Otherwise the selection, or the empty caret, is replaced by a single tab.
            If (sline < eline) Then


                'Add a tab to the beginning of each line
                For i = sline To eline
                    charIndex = SendMessage(.Handle.ToInt32, EM_LINEINDEX, CInt(i), 0)
                    .SelectionStart = charIndex
                    .SelectionLength = 0
                    .SelectedText = vbTab
                Next

                .SelectionStart = .GetFirstCharIndexFromLine(CInt(sline))
                'Loop through the string until there is a line break
                'the 'newLength' variable stores this information
                If (eline = .GetLineFromCharIndex(.Text.Length)) Then
                    'End Of String!
                    newLength = (.Text.Length - .SelectionStart)
                Else
                    newLength = (.GetFirstCharIndexFromLine(CInt(eline + 1)) - 1 - .SelectionStart)

                End If

                'This code selects the lines that were previously selected, including the added tabs
                'The 'newLength' variable determines how many characters the selection should contain
                .SelectionLength = newLength
            Else
                .SelectedText = vbTab
            End If
        End With
    End Sub

    ''' <summary>
    ''' This does nothing with no selection. Otherwise it removes one leading tab from each
    ''' selected line, or from the caret line. Only a literal tab counts; leading spaces are not
    ''' removed.
    ''' </summary>
    Public Sub BackTab()
        If (RTF.SelectionLength = 0) Then Exit Sub

        'Define Function Vaiables
        Dim selLength As Long
        Dim i As Long
        Dim sline As Long
        Dim eline As Long
        Dim c As Long
        Dim charIndex As Integer
        Dim newLength As Integer

        'Get selection length and position
        With RTF
            c = .SelectionStart
            selLength = .SelectedText.Length
            sline = .GetLineFromCharIndex(c)
            eline = .GetLineFromCharIndex(c + selLength - 1)


            If (sline < eline) Then
                'Loop through each line of the selection, check if it starts with a tab
                'remove it if it does
                For i = sline To eline
                    charIndex = SendMessage(.Handle.ToInt32, EM_LINEINDEX, CInt(i), 0)
                    .SelectionStart = charIndex

                    'Check to see if it starts with a tab
                    If (Mid(.Text, charIndex + 1, 1) = vbTab) Then
                        .SelectionStart = charIndex
                        .SelectionLength = 1
                        .SelectedText = String.Empty
                    End If
                Next
            Else
                charIndex = SendMessage(.Handle.ToInt32, EM_LINEINDEX, .GetLineFromCharIndex(c), 0)
                .SelectionStart = charIndex
                'Check to see if it starts with a tab
                If (Mid(.Text, charIndex + 1, 1) = vbTab) Then
                    .SelectionStart = charIndex
                    .SelectionLength = 1
                    .SelectedText = String.Empty
                End If
            End If
            .SelectionStart = .GetFirstCharIndexFromLine(CInt(sline))
            'This will determine how many characters need to be selected by looking
            'for the first newline character after the last line of code being edited.
            'Sets the 'newLength' variable. Will not go further than the bottom of
            'the .Text
            If (eline = .GetLineFromCharIndex(.Text.Length)) Then
                'End Of String!
                newLength = (.Text.Length - .SelectionStart)
            Else
                newLength = (.GetFirstCharIndexFromLine(CInt(eline + 1)) - 1 - .SelectionStart)
            End If

            'Select the originally selected lines without the removed tabs
            .SelectionLength = newLength
        End With
    End Sub

    ''' <summary>
    ''' This counts "{" minus "}" over the whole text, including braces inside strings and
    ''' comments. A positive result means unclosed blocks. Example: "{ { }" gives 1.
    ''' </summary>
    Public Function CountBrackets() As Integer
        Dim openBrackets As Long
        Dim findIndex As Integer
        Dim thisText As String

        With RTF
            thisText = .Text

            While (InStr(findIndex + 1, thisText, "{") > 0)
                'Loop searches for open brackets and keeps count
                findIndex = InStr(findIndex + 1, thisText, "{")
                openBrackets += 1
            End While

            findIndex = 0

            While (InStr(findIndex + 1, thisText, "}") > 0)
                'Loop searches for end brackets and keeps count
                findIndex = InStr(findIndex + 1, thisText, "}")
                openBrackets -= 1
            End While
        End With
        Return openBrackets
    End Function

    ''' <summary>
    ''' This counts the tabs directly left of the caret, then inserts "{", an inner line with
    ''' one more tab, and a closing line with the original tabs before "}".
    ''' </summary>
    Public Sub BlockIndent()
        'Initialize variables
        Dim braceC As Integer
        Dim count As Integer

        With RTF
            'Do not insert code if SelectionStart is at 0 - It is pointless
            If (.SelectionStart = 0) Then Exit Sub

            'Check how many tabs the previous line has
            While (count < .SelectionStart) AndAlso ((.Text.Substring((.SelectionStart - count - 1), 1)) = vbTab)
                count += 1
            End While

            'Insert open brace and newline character
            .SelectionLength = 0
            .SelectedText = "{" & vbLf
            'Insert proper tabbing

            For braceC = 0 To count
                .SelectedText = vbTab
            Next

            'Insert closing brace with blank line before it

            .SelectedText = vbLf
            'Insert proper tabbing

            For braceC = 0 To (count - 1)
                .SelectedText = vbTab
            Next


            .SelectedText = "}"
            ' Stepping back over "}", count tabs and one line break places the caret at the
            ' end of the inner line. Example: with count 2 it moves back 4 characters. The
            ' arithmetic assumes the line break counts as one character.
            .SelectionStart = .SelectionStart - 2 - count
            'Update the line numbers
            If (m_Sidebar_ShowLineNumbers = True) Then
                LockUpdate(True)
                Panel_LineNumbers.Invalidate()
                LockUpdate(False)
            End If
            .Focus()
        End With
    End Sub

    Public Function GetPositionFromCharIndex(ByVal lSelStart As Long) As System.Drawing.Point
        Return RTF.GetPositionFromCharIndex(CInt(lSelStart))
    End Function

    Public Function GetPanelWidth() As Integer
        Return Panel_LineNumbers.Width
    End Function

    Public Function LoWord(ByVal DWord As Long) As Integer
        If DWord And &H8000 Then
            LoWord = DWord Or &HFFFF0000
        Else
            LoWord = DWord And &HFFFF&
        End If
    End Function

    Public Function HiWord(ByVal DWord As Long) As Integer
        HiWord = (DWord And &HFFFF0000) \ &H10000
    End Function

    Private Sub Splitter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Splitter.Paint
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim rect2 As New Rectangle(0, 0, Splitter.Width, Splitter.Height)
        ' This uses the same gradient as the sidebar background, so the splitter blends with
        ' it.
        Dim grad2 As New System.Drawing.Drawing2D.LinearGradientBrush(rect2, System.Drawing.Color.White, System.Drawing.Color.FromArgb(255, 196, 203, 219), System.Drawing.Drawing2D.LinearGradientMode.Horizontal)
        g.FillRectangle(grad2, rect2)
    End Sub

    ''' <summary>
    ''' These values are cast straight into modRTF_Net.LinePosition by GoToLine, so they must
    ''' match it.
    ''' </summary>
    Public Enum LinePosition As Byte
        LinePosition_End = 0
        LinePosition_Front = 1
    End Enum

End Class
