Imports System.Threading
Imports M2A_T1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's windows as its start does (COMSelect, the main form, first) on the one UI
''' thread of this test process, and lets a test act on them from the test thread: Run executes on
''' the UI thread and waits, Post only queues a user's action, Dialog answers the next modal window.
''' Mono's X11 driver loses events between several UI threads, so all tests share one; each test
''' gets fresh windows.
''' </summary>
Friend Class App
    Implements IDisposable

    Private Shared marshal As Control

    Public Sub New()
        SyncLock GetType(App)
            If marshal Is Nothing Then
                Dim ready As New ManualResetEventSlim()
                Dim ui As New Thread(Sub()
                                         marshal = New Control()
                                         marshal.CreateControl()
                                         Dim handle = marshal.Handle
                                         ready.Set()
                                         Application.Run()
                                     End Sub)
                ui.SetApartmentState(ApartmentState.STA)
                ui.IsBackground = True
                ui.Start()
                ready.Wait()
            End If
        End SyncLock
        Run(Sub()
                Forms.COMSelect = Nothing
                Forms.FirstTransmit = Nothing
                Forms.ContinuousOperation = Nothing
                Forms.Main_Form = Nothing
                Forms.COMSelect.Show()
            End Sub)
    End Sub

    ''' <summary>The UI thread's own forms; read it inside Run or Post only.</summary>
    Public Shared ReadOnly Property Forms As Global.M2A_T1.My.MyProject.MyForms
        Get
            Return Global.M2A_T1.My.MyProject.Forms
        End Get
    End Property

    Public Function Run(Of T)(f As Func(Of T), Optional seconds As Integer = 60) As T
        Dim result = marshal.BeginInvoke(f)
        If Not result.AsyncWaitHandle.WaitOne(seconds * 1000) Then Throw New TimeoutException("The program is not answering.")
        Return CType(marshal.EndInvoke(result), T)
    End Function

    Public Sub Run(a As Action, Optional seconds As Integer = 60)
        Run(Function()
                a()
                Return True
            End Function, seconds)
    End Sub

    ''' <summary>Queues a user action; it may open modal windows or long loops.</summary>
    Public Function Post(a As Action) As IAsyncResult
        Return marshal.BeginInvoke(a)
    End Function

    ''' <summary>Waits until a queued action has returned.</summary>
    Public Sub Finish(action As IAsyncResult, Optional seconds As Integer = 60)
        If Not action.AsyncWaitHandle.WaitOne(seconds * 1000) Then Throw New TimeoutException("The action did not end.")
    End Sub

    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until Run(condition)
            If DateTime.Now > limit Then Throw New TimeoutException("Waited in vain; windows open: " &
                Run(Function() String.Join(" | ", Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).Select(AddressOf MessageOf))))
            Thread.Sleep(100)
        Loop
    End Sub

    Private Shared Function OpenDialog() As Form
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.Modal Then Return f
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Waits for the next modal window, clicks its button with the given caption and returns the
    ''' window's message (a message box) or title.
    ''' </summary>
    Public Function Dialog(button As String, Optional seconds As Integer = 60) As String
        Dim text As String = Nothing
        WaitFor(Function()
                    Dim f = OpenDialog()
                    If f Is Nothing Then Return False
                    text = MessageOf(f)
                    Dim b = FindButton(f, button)
                    If b Is Nothing Then Throw New InvalidOperationException("No " & button & " on " & text)
                    f.BeginInvoke(New Action(AddressOf b.PerformClick))
                    Return True
                End Function, seconds)
        WaitFor(Function() OpenDialog() Is Nothing OrElse MessageOf(OpenDialog()) <> text, 30)
        Return text
    End Function

    Private Shared Function MessageOf(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If field IsNot Nothing Then Return CStr(field.GetValue(f))
        Return f.Text
    End Function

    Private Shared Function FindButton(c As Control, caption As String) As Button
        For Each child As Control In c.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = caption Then Return DirectCast(child, Button)
            Dim found = FindButton(child, caption)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>Answers the program's open or save file window with the given path.</summary>
    Public Sub FileDialog(dialog As Func(Of FileDialog), path As String, Optional seconds As Integer = 60)
        WaitFor(Function()
                    Dim f = OpenDialog()
                    If f Is Nothing Then Return False
                    Dim d = dialog()
                    Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                    Dim box = CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(d), Control)
                    Dim button = CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(d), Button)
                    box.Text = path
                    f.BeginInvoke(New Action(AddressOf button.PerformClick))
                    Return True
                End Function, seconds)
    End Sub

    Private Shared Function FindControl(Of T As Control)(c As Control) As T
        For Each child As Control In c.Controls
            If TypeOf child Is T Then Return DirectCast(child, T)
            Dim found = FindControl(Of T)(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>Raises a control's protected event method, as the user's key or mouse would.</summary>
    Public Shared Sub Raise(target As Object, method As String, args As EventArgs)
        Dim m = target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, New Type() {args.GetType()}, Nothing)
        m.Invoke(target, New Object() {args})
    End Sub

    ''' <summary>
    ''' Waits until the main window takes commands again: its buttons are enabled and the loop is
    ''' back to polling, so that a click on the same button is not taken for the job just ended.
    ''' </summary>
    Public Sub Idle()
        WaitFor(Function() Forms.Main_Form.Hei.Enabled AndAlso
                    (M2A_T1.データ.Button_Command = M2A_T1.定数.C_Busy_Get OrElse M2A_T1.データ.Button_Command = M2A_T1.定数.C_timer_start), 120)
    End Sub

    ''' <summary>Port window: COM1, OK; waits for the main window after the first reads.</summary>
    Public Sub Connect()
        Run(Sub() Forms.COMSelect.COM_BOX.SelectedItem = "COM1")
        Post(Sub() Forms.COMSelect.COM_SET.PerformClick())
        WaitFor(Function() Forms.Main_Form.Visible, 180)
    End Sub

    ''' <summary>Port window: "Not connected", OK; model window: the model, OK.</summary>
    Public Sub StartOffline(Optional model As String = "100: IBM2A5x10")
        Run(Sub() Forms.COMSelect.COM_BOX.SelectedItem = "Not connected")
        Post(Sub() Forms.COMSelect.COM_SET.PerformClick())
        WaitFor(Function() Forms.FirstTransmit.Visible)
        Run(Sub() Forms.FirstTransmit.ComboBox1.SelectedItem = model)
        Post(Sub() Forms.FirstTransmit.Button1.PerformClick())
        WaitFor(Function() Forms.Main_Form.Visible)
    End Sub

    Public Function Cell(grid As Func(Of DataGridView), column As Integer, row As Integer) As String
        Return Run(Function() CStr(grid().Item(column, row).Value))
    End Function

    ''' <summary>
    ''' Hides the windows and stops their timers; the UI thread stays, idle. Closing the windows
    ''' would run their FormClosing, which asks to save and then ends the whole process.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' A connected program leaves its loop through C_end, the COM setup request.
        If Run(Function() Forms.COMSelect.SerialPort1.IsOpen) Then
            Run(Sub() M2A_T1.データ.Button_Command = M2A_T1.定数.C_end)
            WaitFor(Function()
                        ' A message left open by a failed test would hold the loop.
                        Dim f = OpenDialog()
                        Dim b = If(f Is Nothing, Nothing, FindControl(Of Button)(f))
                        If b IsNot Nothing Then f.BeginInvoke(New Action(AddressOf b.PerformClick))
                        Return Not Forms.COMSelect.SerialPort1.IsOpen AndAlso Forms.COMSelect.Visible
                    End Function, 120)
        End If
        Run(Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    f.Hide()
                Next
                With Forms.Main_Form
                    .Timer2.Enabled = False
                    .Timer3.Enabled = False
                    .Timer5.Enabled = False
                End With
                Forms.COMSelect.Timer1.Enabled = False
                Forms.COMSelect.SerialPort1.Close()
            End Sub, 30)
    End Sub
End Class
