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
            Settings.Reset()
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
    ''' Runs action and answers each message box or modal dialog it shows with the next of answers:
    ''' a DialogResult, or a path that a file or folder dialog then returns with OK (Cancel when the
    ''' answers have run out). Returns what each showed: a message box's text, or "dialog: " with a
    ''' dialog's title and the folder a file dialog starts in.
    ''' </summary>
    Public Function Answering(ByVal action As Action, ByVal ParamArray answers() As Object) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Using timer As New Windows.Forms.Timer()
            timer.Interval = 20
            AddHandler timer.Tick, Sub()
                                       answered.RemoveWhere(Function(shownBefore) Not shownBefore.Visible)
                                       For Each f As Form In Application.OpenForms
                                           If answered.Contains(f) OrElse Not f.Visible OrElse Not (f.Modal OrElse f.GetType().Name = "MessageBoxForm") Then Continue For
                                           answered.Add(f)
                                           Dim answer As Object = If(texts.Count < answers.Length, answers(texts.Count), DialogResult.Cancel)
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               texts.Add(CStr(PrivateField(f.GetType(), "msgbox_text").GetValue(f)))
                                           ElseIf f.GetType().Name = "DialogForm" Then
                                               Dim dialog As Object = PrivateField(f.GetType(), "owner").GetValue(f)
                                               texts.Add("dialog: " & f.Text & If(TypeOf dialog Is FileDialog, " in " & CType(dialog, FileDialog).InitialDirectory, ""))
                                               If TypeOf answer Is String AndAlso TypeOf dialog Is FolderBrowserDialog Then
                                                   PrivateField(GetType(FolderBrowserDialog), "selectedPath").SetValue(dialog, answer)
                                               ElseIf TypeOf answer Is String Then
                                                   PrivateField(GetType(FileDialog), "fileNames").SetValue(dialog, New String() {answer})
                                                   PrivateField(GetType(FileDialog), "disable_form_closed_event").SetValue(dialog, True)
                                               End If
                                           Else
                                               texts.Add("dialog: " & f.Text)
                                           End If
                                           f.DialogResult = If(TypeOf answer Is String, DialogResult.OK, answer)
                                           Exit For
                                       Next
                                   End Sub
            timer.Start()
            action()
            timer.Stop()
        End Using
        Return texts
    End Function

    Private Function PrivateField(ByVal type As Type, ByVal name As String) As Reflection.FieldInfo
        Return type.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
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
        ' With no window manager, the keyboard goes to the window under the pointer.
        Dim target As Form = Forms.frmMain
        Dim center As Point = target.PointToScreen(New Point(target.ClientSize.Width \ 2, target.ClientSize.Height \ 2))
        For Each command As String In {"mousemove " & center.X & " " & center.Y, String.Join(" ", args)}
            Using xdotool As Process = Process.Start("xdotool", command)
                xdotool.WaitForExit()
            End Using
        Next
        Pump()
    End Sub

    Public Function TempScript(ByVal name As String, ByVal text As String) As String
        Dim path As String = IO.Path.Combine(MapsFolder, name)
        IO.File.WriteAllText(path, text)
        Return path
    End Function
End Module
