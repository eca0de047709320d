Imports System.Collections.Concurrent
Imports System.Threading
Imports ETScript3

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on one long-lived UI thread, where the program's default form instances live,
''' and starts the program once through frmMain's default instance.
''' </summary>
Friend Module AppHarness
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UIThread As Thread

    Public ReadOnly MapsFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "etscript3-tests", "etmain", "maps")

    Public ReadOnly Property Forms As ETScript3.My.MyProject.MyForms
        Get
            Return ETScript3.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Settings As ETScript3.My.MySettings
        Get
            Return ETScript3.My.MySettings.Default
        End Get
    End Property

    Public Sub OnUI(ByVal body As Action)
        SyncLock Work
            If UIThread Is Nothing Then
                UIThread = New Thread(Sub()
                                          For Each item In Work.GetConsumingEnumerable()
                                              item()
                                          Next
                                      End Sub)
                UIThread.IsBackground = True
                UIThread.SetApartmentState(ApartmentState.STA)
                UIThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Shows the main form the first time, with the maps folder already chosen so the first-start
    ''' prompt does not wait; later calls close every script unasked and open a new one.
    ''' </summary>
    Public Function StartMain() As frmMain
        Dim main As frmMain = Forms.frmMain
        If Not main.Visible Then
            IO.Directory.CreateDirectory(MapsFolder)
            Settings.Reload()
            Settings.WolfPath = MapsFolder
            Settings.LoadPrev = False
            Settings.LoadTemplate = True
            Settings.Save()
            main.Show()
        Else
            For Each child As frmDoc In main.MdiChildren
                child.DocumentChanged = False
                child.Close()
            Next
            main.NewFile()
        End If
        Pump()
        Return main
    End Function

    ''' <summary>
    ''' Closes the main form as Exit does, with every script unchanged, and starts it again.
    ''' </summary>
    Public Function RestartMain() As frmMain
        For Each child As frmDoc In Forms.frmMain.MdiChildren
            child.DocumentChanged = False
        Next
        Forms.frmMain.Close()
        Pump()
        Forms.frmMain.Show()
        Pump()
        Return Forms.frmMain
    End Function

    Public Function ActiveDoc() As frmDoc
        Return Forms.frmMain.GetDoc()
    End Function

    Public Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Runs action and answers every message box it shows with the next of answers; returns the
    ''' texts the boxes showed. Any other modal dialog is cancelled and listed as "dialog: " and
    ''' its title.
    ''' </summary>
    Public Function Answering(ByVal action As Action, ByVal ParamArray answers() As DialogResult) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Using timer As New Windows.Forms.Timer()
            timer.Interval = 20
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           If answered.Contains(f) Then Continue For
                                           If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then
                                               texts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                               f.DialogResult = If(texts.Count <= answers.Length, answers(texts.Count - 1), DialogResult.Cancel)
                                               answered.Add(f)
                                               Exit For
                                           ElseIf f.Visible AndAlso f.Modal Then
                                               texts.Add("dialog: " & f.Text)
                                               f.DialogResult = DialogResult.Cancel
                                               answered.Add(f)
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
            timer.Stop()
        End Using
        Return texts
    End Function

    ''' <summary>
    ''' Raises a right mouse button release on control at the point, as a right click ends.
    ''' </summary>
    Public Sub RightClick(ByVal control As Control, ByVal at As Point)
        GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {New MouseEventArgs(MouseButtons.Right, 1, at.X, at.Y, 0)})
        Pump()
    End Sub

    ''' <summary>
    ''' Types through xdotool ("type", text or "key", key names) into the control that has the
    ''' focus, and lets the program handle the keys.
    ''' </summary>
    Public Sub Keyboard(ByVal ParamArray args() As String)
        Using xdotool As Process = Process.Start("xdotool", String.Join(" ", args))
            xdotool.WaitForExit()
        End Using
        Pump()
    End Sub

    Public Function TempScript(ByVal name As String, ByVal text As String) As String
        Dim path As String = IO.Path.Combine(MapsFolder, name)
        IO.File.WriteAllText(path, text)
        Return path
    End Function
End Module
