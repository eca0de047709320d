Public Class frmErrorLog

    ''' <summary>
    ''' Shows the log that WriteLog appends to. The box is read-only; the file is never changed
    ''' here.
    ''' </summary>
    Private Sub frmErrorLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IO.File.Exists(AppDataPath & "\Errorlog.txt") Then
            txtLog.Text = IO.File.ReadAllText(AppDataPath & "\Errorlog.txt")
        Else
            txtLog.Text = "No log file has been created yet."
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
