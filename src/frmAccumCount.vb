' Lists the accumulator names in the active document's script: "globalaccum" names across the
' whole text, and "accum" names inside one named script block. Load fills the global list. Refresh
' clears both lists, refills the global one, and scans the block named in txtSBN only when that
' box is not empty. Both scans find each keyword with InStr, take the single character after it,
' and list each result once. Paint shows the open script's map name or a no-script message.
Option Explicit On
Public Class frmAccumCount

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAccumCount_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim d As frmDoc = CType(frmMain.GetDoc(), frmDoc)

            If Not d Is Nothing Then
            lblScript.Text = "Script: " & d.MapName
            Else
                lblScript.Text = "No script opened."
            End If

    End Sub

    Sub GetGlobalAccums()
        Dim d As frmDoc = CType(frmMain.GetDoc(), frmDoc)

        If Not d Is Nothing Then
            Dim i As Integer, t As Integer = 0
            Dim col As New Collection

            With d.RTB
                ' Searching from t + 1 resumes just past the previous match, so each occurrence is
                ' visited once and the loop ends when InStr returns 0.
                While InStr(t + 1, .Text, "globalaccum ") > 0
                    t = InStr(t + 1, .Text, "globalaccum ")
                    ' Only one character follows the 12-character keyword, so "globalaccum 12" is
                    ' recorded as "1".
                    col.Add(Mid(.Text, t + 12, 1))
                End While
            End With

            listGlobal.Items.Clear()

            ' Collection indexes start at 1, hence col(i + 1).
            For i = 0 To col.Count - 1
                If Not listGlobal.Items.Contains("globalaccum " & col(i + 1)) Then listGlobal.Items.Add("globalaccum " & col(i + 1))
            Next
        End If
    End Sub

    Sub GetLocalAccums(ByVal sbn As String)
        Dim d As frmDoc = CType(frmMain.GetDoc(), frmDoc)

        If Not d Is Nothing Then
            Dim l As Long, i As Integer, t As Integer, _
            lvl As Integer, _
            ox As Integer, _
            ctext As String, col As Collection, chars() As Char

            l = d.RTB.GotoBlock(sbn)

            If l = -1 Then
                MessageBox.Show("Scriptblock '" & sbn & "' could not be found.", "Accum count", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' InStr gives a 1-based position, so indexing the 0-based char array at ox starts just
            ' past the opening brace that lvl = 1 already counts.
            ox = InStr(CInt(l), d.RTB.Text, "{")
            lvl = 1
            i = ox
            chars = d.RTB.Text.ToCharArray

            ' An unclosed block runs to the end of the text.
            While lvl <> 0 And i < chars.Length
                If chars(i) = "{" Then lvl += 1
                If chars(i) = "}" Then lvl -= 1
                i += 1
            End While


            ctext = Mid(d.RTB.Text, CInt(l), CInt(i - l))
            ' Renaming globalaccum keeps the "accum " search from also matching global
            ' declarations inside the block.
            ctext = ctext.Replace("globalaccum", "globalassum")

            t = 0
            col = New Collection

            With d.RTB
                While InStr(t + 1, ctext, "accum ") > 0
                    t = InStr(t + 1, ctext, "accum ")
                    col.Add(Mid(ctext, t + 6, 1))
                End While
            End With

            listLocal.Items.Clear()

            For t = 1 To col.Count
                If Not listLocal.Items.Contains("accum " & col(t)) Then listLocal.Items.Add("accum " & col(t))
            Next
        End If
    End Sub

    Private Sub frmAccumCount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GetGlobalAccums()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        listGlobal.Items.Clear()
        listLocal.Items.Clear()

        GetGlobalAccums()

        ' The block scan runs only when a block name has been entered.
        If Not txtSBN.Text = "" Then
            GetLocalAccums(txtSBN.Text)
        End If
    End Sub
End Class
