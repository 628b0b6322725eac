''' <summary>The unit commands from the main window, with the stand-in on COM1.</summary>
Public Class UnitCommandTests

    ''' <summary>
    ''' These are functions rather than grids, as app.Cell takes them; Points is the point grid and
    ''' Parameters is the parameter grid.
    ''' </summary>
    Private Shared ReadOnly Points As Func(Of DataGridView) = Function() App.Forms.Main_Form.DataGridView2
    Private Shared ReadOnly Parameters As Func(Of DataGridView) = Function() App.Forms.Main_Form.DataGridView1

    Private Shared Function Position(app As App) As String
        ' The position text has more lines after the first CR, and only the first is returned,
        ' such as "10.0" after a move to P1 with the default unit.
        Return app.Run(Function() App.Forms.Main_Form.NOW_POS.Text).Split(ChrW(13))(0)
    End Function

    ''' <summary>Clicks, answers the confirmation with Yes and returns the message that ends the job.</summary>
    Private Shared Function Command(app As App, click As Action, question As String, Optional seconds As Integer = 120) As String
        ' The buttons are enabled again once the previous job has ended.
        app.Idle()
        ' The click is posted because the confirmation box holds the UI thread until Dialog
        ' answers it. The question text is checked, and then the closing message is awaited for up
        ' to seconds, which is 120 by default.
        app.Post(click)
        Assert.Equal(question, app.Dialog("Yes"))
        Return app.Dialog("OK", seconds)
    End Function

    <Fact>
    Public Sub ReturnToOriginAfterNoSendsNothing()
        Using line As New Line(), app As New App()
            app.Connect()
            ' The move to P1 first takes the unit away from the origin, so a No that still sent
            ' the command would show in the position.
            Assert.Equal("Point move is completed.", Command(app, Sub() App.Forms.Main_Form.MOVP1.PerformClick(), "Start moving to point P1?"))
            app.Idle()
            app.Post(Sub() App.Forms.Main_Form.ORG.PerformClick())
            Assert.Equal("Return to Origin?", app.Dialog("No"))
            ' Clearing the position and waiting for it to fill again proves a status poll ran
            ' after the No; the position still reads 10.0.
            app.Run(Sub() App.Forms.Main_Form.NOW_POS.Text = "")
            app.WaitFor(Function() App.Forms.Main_Form.NOW_POS.Text <> "")
            Assert.Equal("10.0", Position(app))
            ' Answering Yes does send the command, and the position then reads 0.0.
            Assert.Equal("Completed.", Command(app, Sub() App.Forms.Main_Form.ORG.PerformClick(), "Return to Origin?"))
            Assert.Equal("0.0", Position(app))
        End Using
    End Sub

    <Fact>
    Public Sub MoveToPointOneThenPointZero()
        ' With model 111, P1 is reached at 30.0 and P0 at 0.0.
        Using line As New Line(model:=111), app As New App()
            app.Connect()
            Assert.Equal("Point move is completed.", Command(app, Sub() App.Forms.Main_Form.MOVP1.PerformClick(), "Start moving to point P1?"))
            Assert.Equal("30.0", Position(app))
            Assert.Equal("Point move is completed.", Command(app, Sub() App.Forms.Main_Form.MOVP0.PerformClick(), "Start moving to point P0?"))
            Assert.Equal("0.0", Position(app))
        End Using
    End Sub

    <Fact>
    Public Sub StopDuringAMoveEndsIt()
        Using line As New Line(model:=121), app As New App()
            app.Connect()
            app.Post(Sub() App.Forms.Main_Form.MOVP1.PerformClick())
            Assert.Equal("Start moving to point P1?", app.Dialog("Yes"))
            ' Waiting until @MOVP 1 shows in the receive box makes the stop go out after the move
            ' command, not before it.
            app.WaitFor(Function() App.Forms.Main_Form.ReceiveData.Text.Contains("@MOVP 1" & vbCrLf))
            app.Post(Sub() App.Forms.Main_Form.STOP_C.PerformClick())
            Assert.Equal("Stop is entered.", app.Dialog("OK", 120))
            Dim stopped = CDbl(Position(app))
            ' The bounds check that the unit moved off 0.0 and that the stop ended the move
            ' partway.
            Assert.InRange(stopped, 0.1, 47.9)
            Assert.Contains("STOP", app.Run(Function() App.Forms.Main_Form.NG_Box.Text))
        End Using
    End Sub

    <Fact>
    Public Sub VersionShowsBothVersions()
        Using line As New Line(version:="3.05"), app As New App()
            app.Connect()
            ' The version given to Line comes back in the message as the controller version, next
            ' to the support software version the program reports itself.
            Dim message = Command(app, Sub() App.Forms.Main_Form.Ver.PerformClick(), "Obtain Ver. information?")
            Assert.StartsWith("Receiving completed.", message)
            Assert.Contains("Support software version: Ver.1.0.0" & vbCrLf, message)
            Assert.Contains("Controller version: Ver.3.05", message)
        End Using
    End Sub

    ''' <summary>P1 in mode H with no pressing level: the unit answers NG and keeps the reason.</summary>
    Private Shared Sub SendPointsTheUnitRefuses(app As App)
        ' The unit refuses mode H on P1 with column 6 left empty, answering NG with E02 DATA. Both
        ' error history tests use this to put a known error into the history.
        app.Run(Sub() App.Forms.Main_Form.DataGridView2.Item(1, 1).Value = "H")
        Assert.Equal("Error in data, check the sending data.", Command(app, Sub() App.Forms.Main_Form.W_PNT.PerformClick(), "Send point data?"))
        Assert.Contains("NG" & vbCrLf & "E02 DATA", app.Run(Function() App.Forms.Main_Form.NG_Box.Text))
    End Sub

    <Fact>
    Public Sub ErrorHistoryShowsTheLatestError()
        Using line As New Line(), app As New App()
            app.Connect()
            ' A fresh unit's history starts with NO ERROR; after the refused send, the latest
            ' entry is E02 DATA.
            Assert.Equal("Receiving completed.", Command(app, Sub() App.Forms.Main_Form.R_ERR.PerformClick(), "Obtain error history?"))
            Assert.StartsWith("NO ERROR", app.Run(Function() App.Forms.Main_Form.NG_Box.Text))
            SendPointsTheUnitRefuses(app)
            Assert.Equal("Receiving completed.", Command(app, Sub() App.Forms.Main_Form.R_ERR.PerformClick(), "Obtain error history?"))
            Assert.StartsWith("E02 DATA", app.Run(Function() App.Forms.Main_Form.NG_Box.Text))
        End Using
    End Sub

    <Fact>
    Public Sub InitializeErrorHistoryEmptiesIt()
        Using line As New Line(), app As New App()
            app.Connect()
            SendPointsTheUnitRefuses(app)
            ' Initializing empties the history, so reading it back gives NO ERROR again despite
            ' the refused send.
            Assert.Equal("Initializing completed.", Command(app, Sub() App.Forms.Main_Form.I_ERR.PerformClick(), "Initialize error history?"))
            Assert.Equal("Receiving completed.", Command(app, Sub() App.Forms.Main_Form.R_ERR.PerformClick(), "Obtain error history?"))
            Assert.StartsWith("NO ERROR", app.Run(Function() App.Forms.Main_Form.NG_Box.Text))
        End Using
    End Sub

    <Fact>
    Public Sub SendPointsThenReceiveThemBack()
        Using line As New Line(), app As New App()
            app.Connect()
            app.Run(Sub()
                        App.Forms.Main_Form.DataGridView2.Item(2, 1).Value = "7.5"
                        App.Forms.Main_Form.DataGridView2.Item(1, 0).Value = "H"
                        App.Forms.Main_Form.DataGridView2.Item(6, 0).Value = "4"
                    End Sub)
            Assert.Equal("Sending completed.", Command(app, Sub() App.Forms.Main_Form.W_PNT.PerformClick(), "Send point data?"))
            ' The local cells are overwritten before receiving, so the checks below pass only if
            ' the unit kept the values sent and they were read back.
            app.Run(Sub()
                        App.Forms.Main_Form.DataGridView2.Item(2, 1).Value = "1.0"
                        App.Forms.Main_Form.DataGridView2.Item(1, 0).Value = "D"
                        App.Forms.Main_Form.DataGridView2.Item(6, 0).Value = ""
                    End Sub)
            Assert.Equal("Receiving completed.", Command(app, Sub() App.Forms.Main_Form.PNT.PerformClick(), "Receive point data?"))
            Assert.Equal("7.5", app.Cell(Points, 2, 1))
            Assert.Equal("H", app.Cell(Points, 1, 0))
            Assert.Equal("4", app.Cell(Points, 6, 0))
        End Using
    End Sub

    <Fact>
    Public Sub ReceiveParametersOfAListedFirmwareShowsStars()
        Using line As New Line(version:="1.80", model:=111), app As New App()
            app.Connect()
            ' The combo and (1,7) are first set away from the unit's values, so receiving has to
            ' overwrite them with model 111 and 600.
            app.Run(Sub()
                        App.Forms.Main_Form.PRM0_Text.SelectedItem = "100: IBM2A5x10"
                        App.Forms.Main_Form.DataGridView1.Item(1, 7).Value = "1"
                    End Sub)
            Assert.Equal("Receiving completed.", Command(app, Sub() App.Forms.Main_Form.PRM.PerformClick(), "Receive parameter data?"))
            Assert.Equal("111: IBM2A10x30", app.Run(Function() App.Forms.Main_Form.PRM0_Text.Text))
            Assert.Equal(600, CInt(app.Cell(Parameters, 1, 7)))
            ' With version 1.80, these three cells are received as ** instead of numbers.
            Assert.Equal("**", app.Cell(Parameters, 1, 3))
            Assert.Equal("**", app.Cell(Parameters, 2, 5))
            Assert.Equal("**", app.Cell(Parameters, 4, 10))
        End Using
    End Sub

    <Fact>
    Public Sub SendParametersIsReadBackAndAnOriginShiftOverTheLimitSendsNothing()
        Using line As New Line(), app As New App()
            app.Connect()
            app.Run(Sub()
                        ' With 51 in row 5, the 25 in row 6 is refused and not sent: reading back
                        ' still gives the unit's 10 in row 6.
                        App.Forms.Main_Form.DataGridView1.Item(1, 6).Value = "25"
                        App.Forms.Main_Form.DataGridView1.Item(1, 5).Value = "51"
                    End Sub)
            Assert.Equal("Error in data, check the sending data.", Command(app, Sub() App.Forms.Main_Form.W_PRM.PerformClick(), "Send parameter data?"))
            Assert.Equal("Receiving completed.", Command(app, Sub() App.Forms.Main_Form.PRM.PerformClick(), "Receive parameter data?"))
            Assert.Equal(10, CInt(app.Cell(Parameters, 1, 6)))

            app.Run(Sub()
                        App.Forms.Main_Form.DataGridView1.Item(1, 6).Value = "25"
                        ' With -50 in row 5, the same 25 is accepted. The cells are then set to 1,
                        ' so the read-back must restore 25 and -50 from the unit.
                        App.Forms.Main_Form.DataGridView1.Item(1, 5).Value = "-50"
                    End Sub)
            Assert.Equal("Sending completed.", Command(app, Sub() App.Forms.Main_Form.W_PRM.PerformClick(), "Send parameter data?"))
            app.Run(Sub()
                        App.Forms.Main_Form.DataGridView1.Item(1, 6).Value = "1"
                        App.Forms.Main_Form.DataGridView1.Item(1, 5).Value = "1"
                    End Sub)
            Assert.Equal("Receiving completed.", Command(app, Sub() App.Forms.Main_Form.PRM.PerformClick(), "Receive parameter data?"))
            Assert.Equal(25, CInt(app.Cell(Parameters, 1, 6)))
            Assert.Equal(-50, CInt(app.Cell(Parameters, 1, 5)))
        End Using
    End Sub

    <Fact>
    Public Sub InitializePointsGivesTheUnitsModelDefaults()
        Using line As New Line(model:=120), app As New App()
            app.Connect()
            app.Run(Sub() App.Forms.Main_Form.DataGridView2.Item(2, 1).Value = "5.0")
            ' Initializing points gives the defaults of the model given to Line, here 120, whose
            ' point (2,1) is 32.0, the same value New gives offline for that model.
            Assert.Equal("Initializing completed.", Command(app, Sub() App.Forms.Main_Form.I_PNT.PerformClick(), "Initialize point data?"))
            Assert.Equal("32.0", app.Cell(Points, 2, 1))
        End Using
    End Sub

    <Fact>
    Public Sub InitializeParametersFromTheComboAndFromTheMenu()
        Using line As New Line(), app As New App()
            app.Connect()
            app.Run(Sub() App.Forms.Main_Form.PRM0_Text.SelectedItem = "110: IBM2A10x20")
            ' I_PRM initializes to the model chosen in the combo, 110, whose (1,7) default is 500.
            ' The I_PRM_121 item gives 700, and reading back shows the unit now holds 700 and
            ' model 121.
            Assert.Equal("Initializing completed.", Command(app, Sub() App.Forms.Main_Form.I_PRM.PerformClick(), "Initialize parameter data?"))
            Assert.Equal("500", app.Cell(Parameters, 1, 7))
            Assert.Equal("Initializing completed.", Command(app, Sub() App.Forms.Main_Form.I_PRM_121.PerformClick(), "Initialize parameter data?"))
            Assert.Equal("700", app.Cell(Parameters, 1, 7))
            Assert.Equal("Receiving completed.", Command(app, Sub() App.Forms.Main_Form.PRM.PerformClick(), "Receive parameter data?"))
            Assert.Equal(700, CInt(app.Cell(Parameters, 1, 7)))
            Assert.Equal("121: IBM2A16x48", app.Run(Function() App.Forms.Main_Form.PRM0_Text.Text))
        End Using
    End Sub

    Private Shared Sub Press(app As App, button As Func(Of Button))
        ' Raises mouse down and then mouse up on the button, which PerformClick would not do; Idle
        ' first waits until the buttons are enabled again.
        app.Idle()
        app.Post(Sub()
                     Dim args = New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                     App.Raise(button(), "OnMouseDown", args)
                     App.Raise(button(), "OnMouseUp", args)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TeachingHomesFirstThenStepsAndSetCopiesThePosition()
        Using line As New Line(), app As New App()
            app.Connect()
            ' The first press asks to return to origin. Once the position is 0.0 and Kai is
            ' enabled again, each Kai press steps the teaching position up by 1.0 and Hei steps it
            ' down: 0.0 to 1.0 to 2.0 and back to 1.0.
            Press(app, Function() App.Forms.Main_Form.Kai)
            Assert.Equal("Return to Origin?", app.Dialog("Yes"))
            app.WaitFor(Function() App.Forms.Main_Form.Teach_Pos.Text.StartsWith("0.0") AndAlso App.Forms.Main_Form.Kai.Enabled, 120)
            Press(app, Function() App.Forms.Main_Form.Kai)
            app.WaitFor(Function() App.Forms.Main_Form.Teach_Pos.Text.StartsWith("1.0"), 60)
            Press(app, Function() App.Forms.Main_Form.Kai)
            app.WaitFor(Function() App.Forms.Main_Form.Teach_Pos.Text.StartsWith("2.0"), 60)
            Press(app, Function() App.Forms.Main_Form.Hei)
            app.WaitFor(Function() App.Forms.Main_Form.Teach_Pos.Text.StartsWith("1.0") AndAlso App.Forms.Main_Form.Teach_Set.Enabled, 60)

            app.Run(Sub()
                        Dim grid = App.Forms.Main_Form.DataGridView2
                        ' Clicking column 3 of row 1 picks P1, and Teach_Set then writes the
                        ' teaching position into column 2 of that row, so the target is chosen by
                        ' row, not by the clicked column.
                        grid.CurrentCell = grid.Item(3, 1)
                        App.Raise(grid, "OnCellMouseUp", New DataGridViewCellMouseEventArgs(3, 1, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
                        App.Forms.Main_Form.Teach_Set.PerformClick()
                    End Sub)
            Assert.Equal("1.0", app.Cell(Points, 2, 1))

            Dim letter = New KeyPressEventArgs("a"c)
            ' Teach_Pos marks a typed letter Handled, but text set directly is not filtered; Set
            ' then rejects "1.2.3" with an error message.
            app.Run(Sub() App.Raise(App.Forms.Main_Form.Teach_Pos, "OnKeyPress", letter))
            Assert.True(letter.Handled)
            app.Run(Sub() App.Forms.Main_Form.Teach_Pos.Text = "1.2.3")
            app.Post(Sub() App.Forms.Main_Form.Teach_Set.PerformClick())
            Assert.Equal("Error in data", app.Dialog("OK"))
        End Using
    End Sub
End Class
