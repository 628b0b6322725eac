''' <summary>Closing, continuous operation, free command and COM setup.</summary>
Public Class ExtendedModeTests

    ''' <summary>Port window with Shift+Ctrl on OK, then COM1.</summary>
    Private Shared Sub ConnectExtended(app As App)
        app.Run(Sub() App.Raise(App.Forms.COMSelect.COM_SET, "OnKeyDown", New KeyEventArgs(Keys.ShiftKey Or Keys.Shift Or Keys.Control)))
        app.Connect()
        Assert.True(app.Run(Function() App.Forms.Main_Form.Freedom.Visible And App.Forms.Main_Form.ContinuousOperationToolStripMenuItem.Visible))
    End Sub

    Private Shared Sub OpenContinuousOperation(app As App)
        app.Idle()
        app.Post(Sub() App.Forms.Main_Form.ContinuousOperationToolStripMenuItem.PerformClick())
        app.WaitFor(Function() App.Forms.ContinuousOperation.Visible AndAlso Not App.Forms.Main_Form.Visible)
    End Sub

    ''' <summary>
    ''' Answers the save question with Yes and a file that can't be written (a folder has its name),
    ''' then, asked again, with No; prints each message.
    ''' </summary>
    Private Shared Sub SaveFailsThenNo(app As App)
        Dim folder = FileTests.Folder()
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "points.csv"))
        Console.WriteLine(app.Dialog("Yes"))
        app.FileDialog(Function() App.Forms.Main_Form.SaveFileDialog1, IO.Path.Combine(folder, "points"))
        Console.WriteLine(app.Dialog("OK"))
        Console.WriteLine(app.Dialog("No"))
    End Sub

    Public Shared Sub CloseFromTheFileMenu()
        Using app As New App()
            app.StartOffline()
            app.Post(Sub() App.Forms.Main_Form.CloseToolStripMenuItem.PerformClick())
            SaveFailsThenNo(app)
            Threading.Thread.Sleep(30000)
        End Using
    End Sub

    Public Shared Sub CloseTheConnectedMainWindow()
        Using line As New Line(), app As New App()
            app.Connect()
            app.Idle()
            app.Post(Sub() App.Forms.Main_Form.Close())
            SaveFailsThenNo(app)
            Threading.Thread.Sleep(60000)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingAsksToSaveThenEndsTheProgram()
        Const Asked = "Save the data?" & vbLf & "File may be opened, check the file." & vbLf & "Save the data?" & vbLf
        Assert.Equal(Asked, Child.Run(NameOf(ExtendedModeTests), NameOf(CloseFromTheFileMenu)))
        Assert.Equal(Asked, Child.Run(NameOf(ExtendedModeTests), NameOf(CloseTheConnectedMainWindow)))
    End Sub

    <Fact>
    Public Sub ContinuousOperationAlternatesThePoints()
        Using line As New Line(), app As New App()
            ConnectExtended(app)
            OpenContinuousOperation(app)
            app.Run(Sub() App.Forms.ContinuousOperation.TextBox1.Text = "")
            ' A digit typed into the empty box fills it: no message, and nothing is put in its place.
            app.Finish(app.Post(Sub() App.Raise(App.Forms.ContinuousOperation.TextBox1, "OnKeyPress", New KeyPressEventArgs("5"c))), 10)
            Assert.Equal("", app.Run(Function() App.Forms.ContinuousOperation.TextBox1.Text))
            app.Post(Sub() App.Raise(App.Forms.ContinuousOperation.TextBox1, "OnKeyPress", New KeyPressEventArgs(ChrW(8))))
            Assert.Equal("Blank is not allowed.", app.Dialog("OK"))
            ' The handler puts 1 in the box once the message has returned; 3000 goes in after that.
            app.WaitFor(Function() App.Forms.ContinuousOperation.TextBox1.Text = "1")
            app.Run(Sub() App.Forms.ContinuousOperation.TextBox1.Text = "3000")
            ' The main window's loop goes on polling behind this window. The click is queued while
            ' that loop holds no status request, and runs before the loop goes on.
            app.WaitFor(Function() ClickWhen(M2A_T1.データ.Button_Command = M2A_T1.定数.C_Busy_Get))
            Assert.Equal("Stop operation", app.Run(Function() App.Forms.ContinuousOperation.Renzoku_button.Text))
            ' Stop and Start again before the run's next check: the run goes on, and the second
            ' click starts no run inside it.
            app.WaitFor(Function() App.Forms.ContinuousOperation.RepliedData.Text.StartsWith("OK"), 60)
            app.Finish(app.Post(Sub()
                                    App.Forms.ContinuousOperation.Renzoku_button.PerformClick()
                                    App.Forms.ContinuousOperation.Renzoku_button.PerformClick()
                                End Sub), 10)
            Assert.Equal("Stop operation", app.Run(Function() App.Forms.ContinuousOperation.Renzoku_button.Text))
            ' Stop during the wait after the first move.
            app.WaitFor(Function() ClickWhen(App.Forms.ContinuousOperation.RepliedData.Text.StartsWith("OK")), 60)
            app.WaitFor(Function() App.Forms.ContinuousOperation.Renzoku_button.Text = "Start operation")
            ' The status poll then shows where the stand-in went.
            app.WaitFor(Function() App.Forms.Main_Form.NOW_POS.Text.StartsWith("10.0" & vbCrLf), 60)
        End Using
    End Sub

    ''' <summary>On the UI thread: queues a click on Start/Stop if the condition holds.</summary>
    Private Shared Function ClickWhen(condition As Boolean) As Boolean
        Dim button = App.Forms.ContinuousOperation.Renzoku_button
        If condition Then button.BeginInvoke(New Action(AddressOf button.PerformClick))
        Return condition
    End Function

    <Fact>
    Public Sub ContinuousOperationEndsWithNoReply()
        Using line As New Line(), app As New App()
            ConnectExtended(app)
            OpenContinuousOperation(app)
            line.Silence()
            app.Run(Sub() App.Forms.ContinuousOperation.TextBox1.Text = "10")
            app.Post(Sub() App.Forms.ContinuousOperation.Renzoku_button.PerformClick())
            Assert.Equal("No reply, and terminates operation.", app.Dialog("OK", 240))
            app.WaitFor(Function() App.Forms.ContinuousOperation.Renzoku_button.Text = "Start operation")
        End Using
    End Sub

    Public Shared Sub ReturnThenCloseContinuousOperation()
        Using line As New Line(), app As New App()
            ConnectExtended(app)
            OpenContinuousOperation(app)
            app.Post(Sub() App.Forms.ContinuousOperation.ReturnToolStripMenuItem.PerformClick())
            app.WaitFor(Function() App.Forms.Main_Form.Visible AndAlso Not App.Forms.ContinuousOperation.Visible)
            app.Run(Sub() App.Forms.Main_Form.NOW_POS.Text = "")
            app.WaitFor(Function() App.Forms.Main_Form.NOW_POS.Text <> "", 60)
            Console.WriteLine("polling")
            OpenContinuousOperation(app)
            app.Post(Sub() App.Forms.ContinuousOperation.Close())
            Threading.Thread.Sleep(30000)
        End Using
    End Sub

    <Fact>
    Public Sub ContinuousOperationReturnsToPollingAndClosingItEndsTheProgram()
        Assert.Equal("polling" & vbLf, Child.Run(NameOf(ExtendedModeTests), NameOf(ReturnThenCloseContinuousOperation)))
    End Sub

    <Fact>
    Public Sub FreeCommandGoesOutWithItsAddress()
        Using line As New Line(), app As New App()
            ConnectExtended(app)
            app.Idle()
            app.Run(Sub()
                        App.Forms.Main_Form.Freedom.Text = "@?Ver"
                        App.Forms.Main_Form.ADRS.Text = "0"
                        App.Raise(App.Forms.Main_Form.Freedom, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                    End Sub)
            app.WaitFor(Function() App.Forms.Main_Form.ReceiveData.Text.StartsWith("@?Ver") AndAlso App.Forms.Main_Form.ReceiveData.Text.Contains("OK"), 60)
            Assert.StartsWith("@?Ver" & vbCrLf & "2.10" & vbCrLf, app.Run(Function() App.Forms.Main_Form.ReceiveData.Text))

            ' The next status poll shows that the free command has ended.
            app.WaitFor(Function() App.Forms.Main_Form.ReceiveData.Text.StartsWith("@?POS"), 60)
            app.Run(Sub()
                        App.Forms.Main_Form.ADRS.Text = "5"
                        App.Forms.Main_Form.Freedom.Text = "@?Ver"
                        App.Forms.Main_Form.COMMAND_S.PerformClick()
                    End Sub)
            ' The unit (address 0) leaves a frame to address 5 unanswered.
            app.WaitFor(Function() App.Forms.Main_Form.ReceiveData.Text.StartsWith("@?Ver" & vbCrLf), 60)
            For i = 1 To 40
                Dim text = app.Run(Function() App.Forms.Main_Form.ReceiveData.Text)
                If text.StartsWith("@?Ver") Then Assert.DoesNotContain("2.10", text)
                Threading.Thread.Sleep(100)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ComSetupClosesThePortAndConnectsAgain()
        Using line As New Line(), app As New App()
            app.Connect()
            app.Idle()
            app.Post(Sub() App.Forms.Main_Form.COM_SETTEI.PerformClick())
            app.WaitFor(Function() App.Forms.COMSelect.Visible AndAlso Not App.Forms.Main_Form.Visible, 60)
            Assert.False(app.Run(Function() App.Forms.COMSelect.SerialPort1.IsOpen))
            Assert.Equal("COM1|Not connected", app.Run(Function() String.Join("|", App.Forms.COMSelect.COM_BOX.Items.Cast(Of Object))))
            app.Connect()
            Assert.Equal("COM1", app.Run(Function() App.Forms.Main_Form.COM_Hyouji.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ComSetupOfflineShowsThePortWindow()
        Using app As New App()
            app.StartOffline()
            app.Post(Sub() App.Forms.Main_Form.COM_SETTEI.PerformClick())
            app.WaitFor(Function() App.Forms.COMSelect.Visible AndAlso Not App.Forms.Main_Form.Visible)
            Assert.Equal("Not connected", app.Run(Function() String.Join("|", App.Forms.COMSelect.COM_BOX.Items.Cast(Of Object))))
        End Using
    End Sub
End Class
