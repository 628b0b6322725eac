Imports System.Drawing

''' <summary>Start, offline work and the extended mode, with no unit on any port.</summary>
Public Class OfflineStartTests

    <Fact>
    Public Sub PortWindowOffersNotConnectedWhenNoPortOpens()
        ' No Line is made here, so no port answers; the port window lists only "Not connected" and
        ' has it selected.
        Using app As New App()
            Assert.Equal("Not connected", app.Run(Function() String.Join("|", App.Forms.COMSelect.COM_BOX.Items.Cast(Of Object))))
            Assert.Equal("Not connected", app.Run(Function() App.Forms.COMSelect.COM_BOX.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ModelWindowSetsTheModelAndDisablesUnitCommands()
        Using app As New App()
            app.Run(Sub() App.Forms.COMSelect.COM_BOX.SelectedItem = "Not connected")
            ' With "Not connected" chosen, OK opens the model window instead of the main window,
            ' and that window offers six models.
            app.Post(Sub() App.Forms.COMSelect.COM_SET.PerformClick())
            app.WaitFor(Function() App.Forms.FirstTransmit.Visible)
            Assert.Equal(6, app.Run(Function() App.Forms.FirstTransmit.ComboBox1.Items.Count))
            app.Run(Sub() App.Forms.FirstTransmit.ComboBox1.SelectedItem = "111: IBM2A10x30")
            app.Post(Sub() App.Forms.FirstTransmit.Button1.PerformClick())
            app.WaitFor(Function() App.Forms.Main_Form.Visible)

            ' A function, as app.Cell takes, so the grid is looked up each time a cell is read.
            Dim grid = Function() App.Forms.Main_Form.DataGridView1
            Assert.Equal("111: IBM2A10x30", app.Run(Function() App.Forms.Main_Form.PRM0_Text.Text))
            ' Model 111's values fill the parameter grid: the ranges -150 - 150 and 1 - 600 in
            ' column 2, the default 600 in (1,7), and the model number in (1,0).
            Assert.Equal("-150 - 150", app.Cell(grid, 2, 5))
            Assert.Equal("1 - 600", app.Cell(grid, 2, 7))
            Assert.Equal("600", app.Cell(grid, 1, 7))
            Assert.Equal("111", app.Cell(grid, 1, 0))
            Assert.Equal("30.0", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 2, 1))
            Assert.Equal("Not connected", app.Run(Function() App.Forms.Main_Form.COM_Hyouji.Text))
            ' Offline, the commands that need the unit are disabled and the free command box stays
            ' hidden.
            Assert.False(app.Run(Function() App.Forms.Main_Form.ORG.Enabled Or App.Forms.Main_Form.W_PNT.Enabled Or
                                     App.Forms.Main_Form.Ver.Enabled Or App.Forms.Main_Form.SendParameterToolStripMenuItem.Enabled))
            Assert.False(app.Run(Function() App.Forms.Main_Form.Freedom.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub ShiftCtrlOnOkOpensTheExtendedMode()
        Using app As New App()
            ' Holding Shift and Control while a key goes down on OK turns the extended mode on,
            ' shown by a salmon background. The main window then shows the free command box, its
            ' send button and the Continuous operation item.
            app.Run(Sub() App.Raise(App.Forms.COMSelect.COM_SET, "OnKeyDown", New KeyEventArgs(Keys.ShiftKey Or Keys.Shift Or Keys.Control)))
            Assert.Equal(Color.Salmon, app.Run(Function() App.Forms.COMSelect.BackColor))
            app.StartOffline()
            Assert.True(app.Run(Function() App.Forms.Main_Form.Freedom.Visible And App.Forms.Main_Form.COMMAND_S.Visible And
                                    App.Forms.Main_Form.ContinuousOperationToolStripMenuItem.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub AnyOtherKeyOnOkLeavesTheExtendedMode()
        Using app As New App()
            app.Run(Sub() App.Raise(App.Forms.COMSelect.COM_SET, "OnKeyDown", New KeyEventArgs(Keys.ShiftKey Or Keys.Shift Or Keys.Control)))
            ' Any other key, here A with no modifiers, turns the mode off again: the background
            ' goes back to light blue and the free command box stays hidden.
            app.Run(Sub() App.Raise(App.Forms.COMSelect.COM_SET, "OnKeyDown", New KeyEventArgs(Keys.A)))
            Assert.Equal(Color.LightBlue, app.Run(Function() App.Forms.COMSelect.BackColor))
            app.StartOffline()
            Assert.False(app.Run(Function() App.Forms.Main_Form.Freedom.Visible))
        End Using
    End Sub
End Class
