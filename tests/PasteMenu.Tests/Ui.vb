Imports System.Threading

''' <summary>
''' Runs the program's forms on one STA thread with a message loop, as the program itself does:
''' My.Forms default instances belong to the thread that made them. Modal dialogs that a test
''' drives are answered by handlers given to WhenShown; any other modal form, a message box
''' among them, is recorded in Boxes and closed, so that no test blocks.
''' </summary>
Public Module Ui
    Private uiThread As Thread
    Private host As Control
    Private ReadOnly handlers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private ReadOnly firstSeen As New Dictionary(Of Form, Date)
    Public ReadOnly Boxes As New List(Of String)

    Private Sub Start()
        If uiThread IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(
            Sub()
                host = New Control()
                host.CreateControl()
                Dim h = host.Handle
                Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler t.Tick, AddressOf Watch
                t.Start()
                ready.Set()
                Application.Run()
            End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs action on the UI thread and returns when it ends; its exception is rethrown.</summary>
    Public Sub Run(action As Action)
        Start()
        Dim err As Exception = Nothing
        host.Invoke(CType(Sub()
                              Try
                                  action()
                              Catch ex As Exception
                                  err = ex
                              End Try
                          End Sub, MethodInvoker))
        If err IsNot Nothing Then Throw New Exception("UI thread: " & err.Message, err)
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Dim r As T
        Run(Sub() r = f())
        Return r
    End Function

    ''' <summary>The next shown form of type T is handed to answer (on the UI thread).</summary>
    Public Sub WhenShown(Of T As Form)(answer As Action(Of T))
        SyncLock handlers
            handlers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(
                Function(f) TypeOf f Is T, Sub(f) answer(DirectCast(f, T))))
        End SyncLock
    End Sub

    ''' <summary>Pumps messages on the UI thread for ms milliseconds.</summary>
    Public Sub Pump(ms As Integer)
        Run(Sub()
                Dim until = Date.Now.AddMilliseconds(ms)
                While Date.Now < until
                    Application.DoEvents()
                    Thread.Sleep(10)
                End While
            End Sub)
    End Sub

    ''' <summary>Pumps messages until done() holds on the UI thread, for ms milliseconds at most.</summary>
    Public Function PumpUntil(done As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim until = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            If Run(done) Then Return True
            Pump(50)
        End While
        Return Run(done)
    End Function

    ''' <summary>Raises a control's protected On... event method (e.g. "OnKeyDown") as the control itself would, on the calling thread.</summary>
    Public Sub Raise(c As Control, name As String, e As EventArgs)
        c.GetType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Sub Watch(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            Dim handled = False
            SyncLock handlers
                For i = 0 To handlers.Count - 1
                    If handlers(i).Key(f) Then
                        Dim a = handlers(i).Value
                        handlers.RemoveAt(i)
                        handled = True
                        a(f)
                        Exit For
                    End If
                Next
            End SyncLock
            If handled Then Continue For
            If f.Modal OrElse f.GetType.Name = "MessageBoxForm" Then
                If Not firstSeen.ContainsKey(f) Then firstSeen(f) = Date.Now
                If f.GetType.Name = "MessageBoxForm" OrElse Date.Now - firstSeen(f) > TimeSpan.FromSeconds(10) Then
                    Boxes.Add(f.GetType.Name & ": " & f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                    f.Close()
                End If
            End If
        Next
    End Sub
End Module
