Imports System.Text.RegularExpressions

Module modRTF_Net
    Public Enum LinePosition As Byte
        LinePosition_End
        LinePosition_Front
    End Enum
    Private Const EM_LINEINDEX As Short = 187 'Get line starting position
    Private Const EM_LINELENGTH As Short = 193 'Get line text length
    Private Const EM_LINEFROMCHAR As Short = 201 'Get line number based on position
    Private Const EM_GETLINECOUNT As Short = 186 'Get total line count
    Private Const EM_GETFIRSTVISIBLELINE As Short = 206

    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public ReadOnly Property LineNumber(ByVal rtf As RichTextBox) As Integer
        Get 'Description: Gets the line the cursor is on (current line number)
            ' A wParam of -1 asks for the line holding the caret. The result is zero-based.
            LineNumber = SendMessage(rtf.Handle.ToInt32, EM_LINEFROMCHAR, -1, 0)
        End Get
    End Property
    Public ReadOnly Property LineText(ByVal rtf As RichTextBox) As String
        Get 'Description: Gets the current line text
            ' Lines is zero-based as well, so the line number indexes it directly. Any failure
            ' yields an empty string.
            Try : LineText = rtf.Lines.GetValue(LineNumber(rtf))
            Catch ex As Exception : LineText = ""
            End Try
        End Get
    End Property
    Public ReadOnly Property LineStartPosition(ByVal rtf As RichTextBox) As Integer
        Get 'Description: Gets the first character index of a line
            ' Gives the character index where the caret's line begins.
            LineStartPosition = SendMessage(rtf.Handle.ToInt32, EM_LINEINDEX, LineNumber(rtf), 0)
        End Get
    End Property
    Public ReadOnly Property LineLength(ByVal rtf As RichTextBox) As Integer
        Get 'Description: Gets the line length from the selection start
            ' EM_LINELENGTH takes a character index and returns the length of the line that
            ' contains it, so this measures the caret's line.
            LineLength = SendMessage(rtf.Handle.ToInt32, EM_LINELENGTH, rtf.SelectionStart, 0)
        End Get
    End Property
    Public ReadOnly Property LineCount(ByVal rtf As RichTextBox) As Integer
        Get 'Description: Gets the number of lines within the textbox (not just visible lines)
            LineCount = SendMessage(rtf.Handle.ToInt32, EM_GETLINECOUNT, 0, 0)
        End Get
    End Property
    Public ReadOnly Property FirstVisibleLine(ByVal rtf As RichTextBox) As Integer
        Get
            FirstVisibleLine = SendMessage(rtf.Handle.ToInt32, EM_GETFIRSTVISIBLELINE, 0, 0)
        End Get
    End Property
    ''' <summary>
    ''' LineNumber here is one-based, from 1 to LineCount, hence the -1 passed to EM_LINEINDEX.
    ''' With LinePosition_End, a line starting at index 40 with 12 characters puts the caret at
    ''' 52. An out-of-range number only shows a message, and focus always returns to the box.
    ''' </summary>
    Public Sub GoToLine(ByVal rtf As RichTextBox, ByVal LineNumber As Integer, Optional ByVal LinePosition As LinePosition = LinePosition.LinePosition_End)
        'Description: Make the cursor go to a certain line by line number
        If IsNumeric(LineNumber) Then
            Dim maxlines As Integer = LineCount(rtf)
            If LineNumber > maxlines Or LineNumber < 1 Then
                MessageBox.Show("Not a valid line number", "Not Valid", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                rtf.SelectionStart = SendMessage(rtf.Handle.ToInt32, EM_LINEINDEX, LineNumber - 1, 0)
                If LinePosition = LinePosition.LinePosition_End Then rtf.SelectionStart = rtf.SelectionStart + LineLength(rtf)
                ' Mono keeps the length of the last selection when SelectionStart is set.
                rtf.SelectionLength = 0
            End If
        Else
            MessageBox.Show("Not a valid line number", "Not Valid", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End If
        rtf.Focus()
    End Sub
    Public ReadOnly Property WordCount(ByVal rtf As RichTextBox) As Integer
        'Description: Gets the word count of the RichTextBox
        Get
            ' Counts runs of word characters, so "it's done" counts 3. Empty text gives 0.
            For Each mat As Match In Regex.Matches(rtf.Text, "\w+")
                WordCount += 1
            Next
        End Get
    End Property
End Module
