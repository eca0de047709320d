Imports ETScript3

Public Class StartTests
    <Fact>
    Public Sub MainFormStartsWithAnUntitledTemplateDocument()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim doc As frmDoc = ActiveDoc()
                 ' A fresh start opens one untitled document filled with a template that includes
                 ' game_manager.
                 Assert.Equal("Untitled 1", doc.Text)
                 Assert.Contains("game_manager", doc.RTB.Text)
                 Assert.True(main.tv1.Nodes.Count > 0)
             End Sub)
    End Sub

    <Fact>
    Public Sub SavedScriptComesBackWholeThroughLoadNewDoc()
        OnUI(Sub()
                 Dim main As frmMain = StartMain()
                 Dim path As String = IO.Path.Combine(MapsFolder, "roundtrip.script")
                 ' The text has no trailing LF. SaveFile followed by LoadNewDoc must give back
                 ' exactly the file's text, titled by file name and not marked as changed.
                 ActiveDoc().RTB.Text = "game_manager" & vbLf & "{" & vbLf & vbTab & "spawn" & vbLf & vbTab & "{" & vbLf & vbTab & "}" & vbLf & "}"
                 ActiveDoc().SaveFile(path)
                 main.LoadNewDoc(path)
                 Pump()
                 Dim doc As frmDoc = ActiveDoc()
                 Assert.Equal("roundtrip.script", doc.Text)
                 Assert.Equal(IO.File.ReadAllText(path), doc.RTB.Text)
                 Assert.False(doc.DocumentChanged)
             End Sub)
    End Sub
End Class
