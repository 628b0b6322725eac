''' <summary>
''' Second start-up step, shown by COMSelect. With no port it offers a choice in ComboBox1, and
''' Button1 copies it to Main_Form.PRM0_Text and reveals Main_Form. With a port it shows Label1,
''' hides the button and sets Button_Command to C_PointReceive.
''' </summary>
Public Class FirstTransmit
    Private outou As Boolean

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Main_Form.PRM0_Text.Text = ComboBox1.Text           'parameter 0
        Label1.Visible = True
        GroupBox1.Visible = False
        Me.Hide()
        Main_Form.Visible = True
    End Sub

    ''' <summary>
    ''' End stops the whole application when this form closes.
    ''' </summary>
    Private Sub FirstTransmit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        End
    End Sub

    Private Sub FirstTransmit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If COMSelect.COM_BOX.Text = "Not connected" Then
            ComboBox1.Text = "100: IBM2A5x10"
            GroupBox1.Visible = True
            Label1.Visible = False
            Button1.Visible = True
        Else
            ComboBox1.Text = "100: IBM2A5x10"
            GroupBox1.Visible = False
            Label1.Visible = True
            Button1.Visible = False
            Button_Command = C_PointReceive
        End If
    End Sub
End Class
