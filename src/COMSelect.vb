''' <summary>
''' Sets up the program's serial connection and start-up state. Loading resets the shared send and
''' receive buffers and the grids on Main_Form, then probes COM1 to COM50 and lists each port that
''' opens, plus a final "Not connected" entry. Holding Shift and Ctrl while pressing a key on
''' COM_SET turns on the shared Special_Version flag and tints the form, and other keys except Enter
''' turn it off. Clicking COM_SET uses that flag to lay out Main_Form. It then either disables
''' Main_Form's communication controls or opens the port held in com_p, and finally shows
''' FirstTransmit and hides this form.
''' </summary>
Public Class COMSelect
    Private com_p As String
    Private ura_1(0) As Boolean      'Special version flag

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    'Initial settings
    Private Sub COM_Settei_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' Both flags start false on every load, so the program is in normal mode until the key
        ' handler sets them.
        ura_1(0) = False
        Special_Version = False

        ' Only indices 0 to 3 of SendData are fixed here; the rest of the buffer is left as it
        ' was.
        SendData(0) = &HFF                 'Header-1
        SendData(1) = &HFF                 'Header-2
        SendData(2) = &HFF                 'Spare
        SendData(3) = &H0                  'ModelID

        ' The loop bounds are inclusive, so 65 entries, indices 0 to 64, are cleared.
        For i = 0 To 64
            RendData(i) = &H0
        Next

        Parameter_Grid_First_Input(0, True, True)

        With Main_Form.DataGridView2.Rows
            ' The integer items become strings when the array is built, so row 0 holds "0", "D",
            ' "0.0", "30", "30", "30" and an empty last cell.
            .Add(New String() {0, "D", "0.0", 30, 30, 30, ""})
        End With

        With Main_Form.DataGridView2.Rows
            .Add(New String() {1, "D", "10.0", 30, 30, 30, ""})
        End With

        ' Locks column 1 of the first row of DataGridView1 against editing.
        Main_Form.DataGridView1.Item(1, 0).ReadOnly = True

        Point_Grid_First_Input(100)

        ' A port is listed only if Open and Close both succeed; any exception, such as a missing
        ' or busy port, is swallowed and the port is skipped. The first port that opens becomes
        ' the default text, so if only COM3 and COM7 open, the list is COM3, COM7, "Not connected"
        ' and COM3 is selected.
        For i = 1 To 50
            Try
                SerialPort1.PortName = "COM" & i
                SerialPort1.Open()
                SerialPort1.Close()
                COM_BOX.Items.Add("COM" & i)
                If COM_BOX.Text = "" Then
                    COM_BOX.Text = "COM" & i
                End If
                Application.DoEvents()
            Catch ex As Exception
            End Try
        Next

        ' Added last in every case, so it is also the default when no port opened.
        COM_BOX.Items.Add("Not connected")

        If COM_BOX.Text = "" Then
            COM_BOX.Text = "Not connected"
        End If

        ' Runs until COM_SET is clicked; each tick clears ura_1(0) while Special_Version is false.
        Timer1.Enabled = True

        VersionData = "NormalVersion"

        StopSwitchFunction_And_OriginShift(0) = "1.00"
        StopSwitchFunction_And_OriginShift(1) = "1.01"
        StopSwitchFunction_And_OriginShift(2) = "1.02"
        StopSwitchFunction_And_OriginShift(3) = "1.80"

    End Sub

    ''' <summary>
    ''' Repeats only the port probe, without resetting buffers or grids, and appends to whatever
    ''' COM_BOX already holds.
    ''' </summary>
    Public Sub COM_Settei_Again()

        Dim i As Integer

        For i = 1 To 50
            Try
                SerialPort1.PortName = "COM" & i
                SerialPort1.Open()
                SerialPort1.Close()
                COM_BOX.Items.Add("COM" & i)
                If COM_BOX.Text = "" Then
                    COM_BOX.Text = "COM" & i
                End If
                Application.DoEvents()
            Catch ex As Exception
            End Try
        Next

        COM_BOX.Items.Add("Not connected")
        If COM_BOX.Text = "" Then
            COM_BOX.Text = "Not connected"
        End If

        Timer1.Enabled = True

    End Sub

    Private Sub COM_BOX_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM_BOX.SelectedIndexChanged
        ' com_p is the port name that COM_SET_Click opens.
        com_p = COM_BOX.Text
    End Sub

    Private Sub COM_SET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM_SET.Click
        Dim time_s As String

        ' Any runtime error below jumps to the message box, and steps already done, such as
        ' stopping Timer1 and changing the layout, stay in effect.
        On Error GoTo PORT_ERROR

        Timer1.Enabled = False

        Button_Command = C_PointReceive

        ' Both branches give Label14 and ReceiveData the same position and height; only the extra
        ' controls and the width differ.
        If Special_Version Then
            Main_Form.ContinuousOperationToolStripMenuItem.Visible = True
            Main_Form.Freedom.Visible = True
            Main_Form.Label1.Visible = True
            Main_Form.Label2.Visible = True
            Main_Form.ADRS.Visible = True
            Main_Form.COMMAND_S.Visible = True

            Main_Form.Label14.Top = Label14_top
            Main_Form.ReceiveData.Top = ReceiveData_top
            Main_Form.ReceiveData.Height = ReceiveData_height

            Main_Form.Width = Monitor_Width_ura

        Else
            Main_Form.ContinuousOperationToolStripMenuItem.Visible = False
            Main_Form.Freedom.Visible = False
            Main_Form.Label1.Visible = False
            Main_Form.Label2.Visible = False
            Main_Form.ADRS.Visible = False
            Main_Form.COMMAND_S.Visible = False

            Main_Form.Width = Monitor_Width

            Main_Form.Label14.Top = Label14_top
            Main_Form.ReceiveData.Top = ReceiveData_top
            Main_Form.ReceiveData.Height = ReceiveData_height

        End If

        If COM_BOX.Text = "Not connected" Then
            Main_Form.COM_Hyouji.Text = "Not connected"
            time_s = My.Computer.Clock.LocalTime
            ' Mid drops the last three characters of the clock string; with a time ending in
            ' seconds, ":ss" is removed and hours and minutes remain.
            Main_Form.Clock_Hyouji.Text = Mid(time_s, 1, Len(time_s) - 3)


            ' With no port, every command button and menu item that sends to the device is
            ' disabled.
            Main_Form.POS.Enabled = False
            Main_Form.PRM.Enabled = False
            Main_Form.Ver.Enabled = False

            Main_Form.R_ERR.Enabled = False

            Main_Form.PNT.Enabled = False

            Main_Form.I_PRM.Enabled = False
            Main_Form.I_PNT.Enabled = False
            Main_Form.I_ERR.Enabled = False

            Main_Form.W_PRM.Enabled = False
            Main_Form.W_PNT.Enabled = False
            Main_Form.W_PRM.Enabled = False

            Main_Form.ORG.Enabled = False
            Main_Form.MOVP0.Enabled = False
            Main_Form.MOVP1.Enabled = False
            Main_Form.STOP_C.Enabled = False

            Main_Form.DIO.Enabled = False
            Main_Form.Teach_Set.Enabled = False

            Main_Form.DisplayingErrorHistoryToolStripMenuItem.Enabled = False
            Main_Form.VerInformationToolStripMenuItem.Enabled = False
            Main_Form.ReceivePointToolStripMenuItem.Enabled = False
            Main_Form.ReceiveParameterToolStripMenuItem.Enabled = False
            Main_Form.InitializeErrorHistoryToolStripMenuItem.Enabled = False
            Main_Form.InitializeParameterToolStripMenuItem.Enabled = False
            Main_Form.InitializePointToolStripMenuItem.Enabled = False
            Main_Form.SendParameterToolStripMenuItem.Enabled = False
            Main_Form.SendPointToolStripMenuItem.Enabled = False
            Main_Form.ContinuousOperationToolStripMenuItem.Enabled = False
            Main_Form.ReturnToOriginToolStripMenuItem.Enabled = False
            Main_Form.STOPToolStripMenuItem.Enabled = False
            Main_Form.MoveToP0ToolStripMenuItem.Enabled = False
            Main_Form.MoveToP1ToolStripMenuItem.Enabled = False
            Main_Form.Kai.Enabled = False
            Main_Form.Hei.Enabled = False

            ' These are the same values FirstTransmit's Load handler sets for the "Not connected"
            ' case, with the choice group and its button visible.
            With FirstTransmit
                .ComboBox1.Text = "100: IBM2A5x10"
                .GroupBox1.Visible = True
                .Label1.Visible = False
                .Button1.Visible = True
            End With
            FirstTransmit.Visible = True

            Me.Hide()

        Else

            With SerialPort1
                .PortName = com_p
                ' If this Open fails, control goes to PORT_ERROR and this form stays visible, so
                ' another port can be picked.
                .Open() 'Start communication
            End With

            Main_Form.COM_Hyouji.Text = com_p
            ' Timer3 is started only when a port is open.
            Main_Form.Timer3.Enabled = True
            time_s = My.Computer.Clock.LocalTime
            Main_Form.Clock_Hyouji.Text = Mid(time_s, 1, Len(time_s) - 3)

            FirstTransmit.Visible = True

            Me.Hide()

        End If

        Application.DoEvents()

        Exit Sub

PORT_ERROR:
        MsgBox("Can't communicate.", MsgBoxStyle.Critical, "COM port")
    End Sub

    Private Sub COM_SET_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles COM_SET.KeyDown
        If e.Shift And e.Control Then
            ' e.Shift And e.Control is true only when both modifiers are held, whatever the key
            ' itself is.
            ura_1(0) = True
        Else
            ura_1(0) = False
        End If

        If ura_1(0) Then
            Special_Version = True
            Application.DoEvents()
            Me.BackColor = Color.Salmon
            GroupBox1.BackColor = Color.Salmon
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Special_Version = False
            Application.DoEvents()
            Me.BackColor = Color.LightBlue
            GroupBox1.BackColor = Color.LightBlue
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Special_Version Then
        Else
            ' Clears ura_1(0) only in normal mode; once Special_Version is set, ticks have no
            ' effect.
            ura_1(0) = False
            Application.DoEvents()
        End If
    End Sub

End Class
