Imports System.Drawing

''' <summary>Start, connection and the status poll, with the controller's stand-in on COM1.</summary>
Public Class ConnectionTests

    <Fact>
    Public Sub PortWindowListsComOneFirstAndPreselectsIt()
        Using line As New Line(), app As New App()
            Assert.Equal("COM1|Not connected", app.Run(Function() String.Join("|", App.Forms.COMSelect.COM_BOX.Items.Cast(Of Object))))
            Assert.Equal("COM1", app.Run(Function() App.Forms.COMSelect.COM_BOX.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectReadsPointsAndParametersFromTheUnit()
        Using line As New Line(model:=121), app As New App()
            app.Run(Sub() App.Forms.COMSelect.COM_BOX.SelectedItem = "COM1")
            app.Post(Sub() App.Forms.COMSelect.COM_SET.PerformClick())
            app.WaitFor(Function() App.Forms.FirstTransmit.Visible)
            ' While the unit's data are read, the window shows only its progress label and not the
            ' model choice.
            Assert.True(app.Run(Function() App.Forms.FirstTransmit.Label1.Visible And Not App.Forms.FirstTransmit.GroupBox1.Visible))
            app.WaitFor(Function() App.Forms.Main_Form.Visible, 180)
            Assert.False(app.Run(Function() App.Forms.FirstTransmit.Visible))
            Assert.Equal("48.0", app.Cell(Function() App.Forms.Main_Form.DataGridView2, 2, 1))
            Assert.Equal("121: IBM2A16x48", app.Run(Function() App.Forms.Main_Form.PRM0_Text.Text))
            Assert.Equal(700, CInt(app.Cell(Function() App.Forms.Main_Form.DataGridView1, 1, 7)))
            Assert.Equal("-240 - 240", app.Cell(Function() App.Forms.Main_Form.DataGridView1, 2, 5))
            Assert.Equal("COM1", app.Run(Function() App.Forms.Main_Form.COM_Hyouji.Text))
            Assert.NotEqual("", app.Run(Function() App.Forms.Main_Form.Clock_Hyouji.Text))
            Assert.True(app.Run(Function() App.Forms.Main_Form.ORG.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub WithNoReplyTheModelWindowShows()
        Using line As New Line(), app As New App()
            ' The unit answers nothing, so the program falls back to the model choice. The longer
            ' wait covers its time-outs.
            line.Silence()
            app.Run(Sub() App.Forms.COMSelect.COM_BOX.SelectedItem = "COM1")
            app.Post(Sub() App.Forms.COMSelect.COM_SET.PerformClick())
            app.WaitFor(Function() App.Forms.FirstTransmit.Visible AndAlso App.Forms.FirstTransmit.GroupBox1.Visible, 120)
            Assert.False(app.Run(Function() App.Forms.FirstTransmit.Label1.Visible Or App.Forms.Main_Form.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub StatusPollShowsThePositionAndLamps()
        Using line As New Line(), app As New App()
            app.Connect()
            app.WaitFor(Function() App.Forms.Main_Form.O_READY.BackColor = Color.Red, 60)
            Assert.StartsWith("0.0" & vbCrLf, app.Run(Function() App.Forms.Main_Form.NOW_POS.Text))
            Assert.Equal(Color.Red, app.Run(Function() App.Forms.Main_Form.O_STAY0.BackColor))
            Assert.Equal(Color.Silver, app.Run(Function() App.Forms.Main_Form.O_BUSY.BackColor))
            Assert.Equal(Color.Silver, app.Run(Function() App.Forms.Main_Form.II_ORG.BackColor))
        End Using
    End Sub
End Class
