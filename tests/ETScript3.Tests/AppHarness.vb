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
    ''' texts the boxes showed.
    ''' </summary>
    Public Function Answering(ByVal action As Action, ByVal ParamArray answers() As DialogResult) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Windows.Forms.Timer()
            timer.Interval = 20
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso texts.Count < answers.Length Then
                                               texts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                               f.DialogResult = answers(texts.Count - 1)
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

    Public Function TempScript(ByVal name As String, ByVal text As String) As String
        Dim path As String = IO.Path.Combine(MapsFolder, name)
        IO.File.WriteAllText(path, text)
        Return path
    End Function
End Module
