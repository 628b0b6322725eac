''' <summary>Editing the parameter grid, the point grid and the model combo.</summary>
Public Class GridTests

    ''' <summary>Types a value into a cell and leaves it, as the user does.</summary>
    Private Shared Sub Enter(grid As DataGridView, column As Integer, row As Integer, text As String)
        ' Makes the target cell current, starts editing with all its text selected and writes into
        ' the editing control. Moving the current cell to column 0 of the same row then commits
        ' the edit, so the grid's end-of-edit handling runs. Callers use columns 1 and up, where
        ' that move really leaves the cell, and call it on the UI thread.
        grid.CurrentCell = grid.Item(column, row)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.CurrentCell = grid.Item(0, row)
    End Sub

    <Fact>
    Public Sub ParameterCellIsCutToSixCharactersAndMadeWhole()
        Using app As New App()
            app.StartOffline()
            ' Cut to six characters, "123.456789" becomes "123.45"; made whole, that becomes 123.
            app.Run(Sub() Enter(App.Forms.Main_Form.DataGridView1, 1, 7, "123.456789"))
            Assert.Equal("123", app.Cell(Function() App.Forms.Main_Form.DataGridView1, 1, 7))
        End Using
    End Sub

    <Fact>
    Public Sub ParameterCellRefusesTextAndBackspaceClearsIt()
        Using app As New App()
            app.StartOffline()
            ' Posted rather than run, because the message box waits on the UI thread until Dialog
            ' answers it; Finish then waits for the posted edit to return.
            Dim action = app.Post(Sub() Enter(App.Forms.Main_Form.DataGridView1, 1, 8, "abc"))
            Assert.Equal("Integer entry only.", app.Dialog("OK"))
            app.Finish(action)
            app.Run(Sub()
                        Dim grid = App.Forms.Main_Form.DataGridView1
                        ' Backspace on the current cell (1,9) empties it without an editor being
                        ' opened.
                        grid.CurrentCell = grid.Item(1, 9)
                        App.Raise(grid, "OnKeyPress", New KeyPressEventArgs(ChrW(8)))
                    End Sub)
            Assert.Equal("", app.Cell(Function() App.Forms.Main_Form.DataGridView1, 1, 9))
        End Using
    End Sub

    <Fact>
    Public Sub PointCellsShowOneDecimalForPositionAndWholeNumbersElsewhere()
        Using app As New App()
            app.StartOffline()
            app.Run(Sub()
                        ' Column 2 keeps one decimal, so 12.34 gives 12.3. Column 4 drops the
                        ' fraction, and 45.7 gives 45, so the fraction is cut, not rounded.
                        Enter(App.Forms.Main_Form.DataGridView2, 2, 0, "12.34")
                        Enter(App.Forms.Main_Form.DataGridView2, 4, 0, "45.7")
                    End Sub)
            Assert.Equal("12.3", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 2, 0))
            Assert.Equal("45", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 4, 0))
        End Using
    End Sub

    ''' <summary>The range check runs when the user clicks the cell.</summary>
    Private Shared Sub Click(grid As DataGridView, column As Integer, row As Integer)
        ' Raising OnCellMouseUp with a left-button click at the cell runs the range check without
        ' a real mouse; the current cell is set first, as a real click would do.
        grid.CurrentCell = grid.Item(column, row)
        App.Raise(grid, "OnCellMouseUp", New DataGridViewCellMouseEventArgs(column, row, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
    End Sub

    <Fact>
    Public Sub PointCellsOutOfRangeAreReset()
        Using app As New App()
            app.StartOffline()
            Dim action = app.Post(Sub()
                                      ' Out of range, 150 in column 3 comes back as 100 once the
                                      ' message is answered.
                                      App.Forms.Main_Form.DataGridView2.Item(3, 0).Value = "150"
                                      Click(App.Forms.Main_Form.DataGridView2, 3, 0)
                                  End Sub)
            Assert.Equal("Out of data range.", app.Dialog("OK"))
            app.Finish(action)
            Assert.Equal("100", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 3, 0))

            action = app.Post(Sub()
                                  ' With row 1 set to mode H, 11 in column 6 is out of range and
                                  ' the cell is emptied, while 10 in the next step is kept.
                                  App.Forms.Main_Form.DataGridView2.Item(1, 1).Value = "H"
                                  App.Forms.Main_Form.DataGridView2.Item(6, 1).Value = "11"
                                  Click(App.Forms.Main_Form.DataGridView2, 6, 1)
                              End Sub)
            Assert.Equal("Out of data range.", app.Dialog("OK"))
            app.Finish(action)
            Assert.Equal("", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 6, 1))

            app.Run(Sub()
                        App.Forms.Main_Form.DataGridView2.Item(6, 1).Value = "10"
                        Click(App.Forms.Main_Form.DataGridView2, 6, 1)
                    End Sub)
            Assert.Equal("10", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 6, 1))
        End Using
    End Sub

    <Fact>
    Public Sub PointCellRefusesText()
        Using app As New App()
            app.StartOffline()
            ' The refused text leaves column 3 of row 1 empty instead of keeping what was typed.
            Dim action = app.Post(Sub() Enter(App.Forms.Main_Form.DataGridView2, 3, 1, "fast"))
            Assert.Equal("Integer entry only.", app.Dialog("OK"))
            app.Finish(action)
            Assert.Equal("", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 3, 1))
        End Using
    End Sub

    <Fact>
    Public Sub ModelComboRewritesTheLimitsAndIgnoresTyping()
        Using app As New App()
            app.StartOffline()
            ' Choosing model 121 rewrites the range cells: (2,5) becomes -240 - 240 and (2,12)
            ' becomes 1 - 700. A key typed into the combo is marked Handled, so typing can't
            ' change the model.
            app.Run(Sub() App.Forms.Main_Form.PRM0_Text.SelectedItem = "121: IBM2A16x48")
            Assert.Equal("-240 - 240", app.Cell(Function() App.Forms.Main_Form.DataGridView1, 2, 5))
            Assert.Equal("1 - 700", app.Cell(Function() App.Forms.Main_Form.DataGridView1, 2, 12))
            Dim typed = New KeyPressEventArgs("9"c)
            app.Run(Sub() App.Raise(App.Forms.Main_Form.PRM0_Text.ComboBox, "OnKeyPress", typed))
            Assert.True(typed.Handled)
        End Using
    End Sub
End Class
