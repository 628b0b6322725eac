' Sends text commands and poll frames over COMSelect.SerialPort1 and collects replies for this
' form. Outgoing frames are built in the shared SendData buffer, whose bytes 0 to 2 are sent as
' they already stand, and written one byte at a time with DoEvents pacing. The receive routines
' send a poll frame, wait on Timer1 ticks, then copy whatever bytes are waiting into RendData and
' report success through outou. First_syori and last_syori disable and re-enable the form's
' command controls, menus and grids around such exchanges.
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the frame as: byte 3 = cont_ter, byte 4 = command length, then one ASCII byte per
    ''' character, then two 64 bytes. For "AB" that is SendData(4)=2, (5)=65, (6)=66, (7)=64,
    ''' (8)=64, and bytes 0 to 8 are written.
    ''' </summary>
    Private Sub command_sousin(ByVal command As String)
        On Error GoTo Error_Handler
        Dim i As Integer, j As Integer, strlen As Integer
        strlen = Len(command)

        SendData(3) = cont_ter
        ' A command longer than 255 characters overflows CByte and lands in Error_Handler before
        ' anything is written.
        SendData(4) = CByte(strlen)
        For i = 1 To strlen
            SendData(i + 4) = CByte(Asc(Mid(command, i, 1)))
        Next
        ' After the loop i is strlen+1, so the two 64 bytes land at strlen+5 and strlen+6, and j
        ' marks the last byte to send.
        SendData(i + 4) = 64
        SendData(i + 5) = 64
        j = i + 5

        ' With cont_ter at 255 nothing is written, echoed or followed by a stop request.
        If cont_ter = 255 Then GoTo a

        For i = 0 To j
            If COMSelect.SerialPort1.IsOpen Then
                COMSelect.SerialPort1.Write(SendData, i, 1)
                My.Application.DoEvents()
                ' Busy loop of 1001 DoEvents calls spaces out the bytes and keeps the UI,
                ' including Timer1 and other handlers, running meanwhile.
                For rouhi = 0 To &H3E8
                    My.Application.DoEvents()
                Next
                ' Only the command characters (indices 5 to strlen+4) are echoed into ReceiveData,
                ' not the header or the 64 terminators.
                Select Case i
                    Case 5 To strlen + 4
                        ReceiveData.Text = ReceiveData.Text & Chr(SendData(i))
                        My.Application.DoEvents()
                End Select
            End If
        Next
        ' A pending stop request is sent only after the whole command frame has gone out.
        If STOP_STANDBY Then
            STOP_SOUSIN()
        End If

        ReceiveData.Text = ReceiveData.Text & vbCrLf
        My.Application.DoEvents()
a:      Exit Sub

Error_Handler:
        MsgBox("Error in sending.", MsgBoxStyle.Critical, "Send")
    End Sub

    ''' <summary>
    ''' Same frame and pacing as command_sousin, but byte 3 is left as it already stands, and the
    ''' pending stop request is still sent when cont_ter is 255 because the skip jumps to label a.
    ''' </summary>
    Private Sub command_sousin_debug(ByVal command As String)
        On Error GoTo Error_Handler
        Dim i As Integer, j As Integer, strlen As Integer
        Dim additional As Integer

        If COMSelect.SerialPort1.IsOpen Then additional = COMSelect.SerialPort1.BytesToRead Else additional = 0

        strlen = Len(command)

        SendData(4) = CByte(strlen)
        For i = 1 To strlen
            SendData(i + 4) = CByte(Asc(Mid(command, i, 1)))
        Next
        SendData(i + 4) = 64
        SendData(i + 5) = 64
        j = i + 5

        If cont_ter = 255 Then GoTo a

        For i = 0 To j
            If COMSelect.SerialPort1.IsOpen Then
                COMSelect.SerialPort1.Write(SendData, i, 1)
                My.Application.DoEvents()
                For rouhi = 0 To &H3E8
                    My.Application.DoEvents()
                Next
                Select Case i
                    Case 5 To strlen + 4
                        ReceiveData.Text = ReceiveData.Text & Chr(SendData(i))
                        My.Application.DoEvents()
                End Select
            End If
        Next

        ReceiveData.Text = ReceiveData.Text & vbCrLf
        My.Application.DoEvents()

a:      If STOP_STANDBY Then
            STOP_SOUSIN()
        End If

        Exit Sub

Error_Handler:
        MsgBox("Error in sending.", MsgBoxStyle.Critical, "Send")
    End Sub

    '*********************************************
    ' 受信処理
    '*********************************************
    Private Sub command_jusin_debug(ByVal tuusin_kaisuu As Integer, ByVal hensinmati As Boolean)
        ' Polls for a reply up to tuusin_kaisuu+1 times. On the first poll that finds bytes
        ' waiting, it copies them into RendData and sets outou True; otherwise outou ends False.
        Dim i As Integer, j As Integer
        On Error GoTo Error_Handler
        ' Stop_Command is cleared here, so only handlers that run during the DoEvents waits below
        ' can set it and end the polling early.
        Stop_Command = False

        Receive_Data = ""

        ' j runs 0 to tuusin_kaisuu inclusive, so passing 2 gives three poll attempts.
        For j = 0 To tuusin_kaisuu

            ' Timer1_Tick disables the timer, so this loop waits exactly one timer interval before
            ' the poll frame is written.
            Timer1.Enabled = True
            ' Poll frame: length 1, a single "#" character, then the two 64 terminators, giving
            ' bytes 0 to 7.
            SendData(4) = &H1
            SendData(5) = CByte(Asc("#"))
            SendData(6) = 64
            SendData(7) = 64
            Do While Timer1.Enabled
                My.Application.DoEvents()
            Loop

            For i = 0 To 7
                If COMSelect.SerialPort1.IsOpen Then
                    COMSelect.SerialPort1.Write(SendData, i, 1)
                    My.Application.DoEvents()
                    For rouhi = 0 To &H3E8
                        My.Application.DoEvents()
                    Next
                End If
            Next

            If Button_Command = C_timer_start Then

            Else

                If STOP_STANDBY Then
                    STOP_SOUSIN()
                End If

            End If


            ' A second full timer interval gives the device time to answer before the input buffer
            ' is checked.
            Timer1.Enabled = True
            Do While Timer1.Enabled
                My.Application.DoEvents()
            Loop

            ' i is reused to hold the waiting byte count; a closed port counts as 0.
            If COMSelect.SerialPort1.IsOpen Then i = COMSelect.SerialPort1.BytesToRead Else i = 0

            If i <> 0 Then
                Exit For
            Else
                If Stop_Command Then
                    Exit For
                Else
                End If

            End If
        Next

        ' i is 0 here when every attempt found nothing, the port was closed, or Stop_Command ended
        ' polling.
        If i = 0 Then
            If hensinmati And (Stop_Command = False) Then
                MsgBox("No reply.", MsgBoxStyle.Critical, "Receive")
                tuusin_error = True
                tuusin_stop = False
            End If
            outou = False
            Exit Sub
        End If

        Array.Clear(RendData, 0, RendData.Length)
        ' Reads exactly the bytes counted at the last check, one per call, starting at
        ' RendData(0).
        For j = 0 To i - 1
            If COMSelect.SerialPort1.IsOpen Then
                COMSelect.SerialPort1.Read(RendData, j, 1)
                My.Application.DoEvents()
            End If
        Next

        outou = True
        Exit Sub

Error_Handler:
        MsgBox("Error in receiving.", MsgBoxStyle.Critical, "Receive")
        outou = False

    End Sub
    ''' <summary>
    ''' Silent variant: it sets byte 3 to cont_ter and shows no message and sets no tuusin_error on
    ''' silence. It also skips clearing RendData, so bytes beyond the new count keep earlier
    ''' contents.
    ''' </summary>
    Private Sub command_jusin_nashi(ByVal tuusin_kaisuu As Integer)
        Dim i As Integer, j As Integer
        On Error GoTo Error_Handler
        Stop_Command = False

        Receive_Data = ""

        For j = 0 To tuusin_kaisuu

            Timer1.Enabled = True
            SendData(3) = CByte(cont_ter)
            SendData(4) = &H1
            SendData(5) = CByte(Asc("#"))
            SendData(6) = 64
            SendData(7) = 64
            Do While Timer1.Enabled
                My.Application.DoEvents()
            Loop

            For i = 0 To 7
                If COMSelect.SerialPort1.IsOpen Then
                    COMSelect.SerialPort1.Write(SendData, i, 1)
                    My.Application.DoEvents()
                    For rouhi = 0 To &H3E8
                        My.Application.DoEvents()
                    Next
                End If
            Next

            If Button_Command = C_timer_start Then

            Else

                If STOP_STANDBY Then
                    STOP_SOUSIN()
                End If

            End If


            Timer1.Enabled = True
            Do While Timer1.Enabled
                My.Application.DoEvents()
            Loop

            If COMSelect.SerialPort1.IsOpen Then i = COMSelect.SerialPort1.BytesToRead Else i = 0

            If i <> 0 Then
                Exit For
            Else
                If Stop_Command Then
                    Exit For
                Else
                End If

            End If
        Next

        If i = 0 Then
            outou = False
            Exit Sub
        End If

        For j = 0 To i - 1
            If COMSelect.SerialPort1.IsOpen Then
                COMSelect.SerialPort1.Read(RendData, j, 1)
                My.Application.DoEvents()
            End If
        Next

        outou = True
        Exit Sub

Error_Handler:
        MsgBox("Error in receiving.", MsgBoxStyle.Critical, "Receive")
        outou = False
    End Sub
    ''' <summary>
    ''' Same polling as command_jusin_debug, but byte 3 is set to cont_ter on each attempt and the
    ''' no-reply message also depends on FirstTransmit.
    ''' </summary>
    Private Sub command_jusin(ByVal tuusin_kaisuu As Integer, ByVal hensinmati As Boolean)
        Dim i As Integer, j As Integer
        On Error GoTo Error_Handler
        Stop_Command = False
        Receive_Data = ""

        For j = 0 To tuusin_kaisuu

            Timer1.Enabled = True
            SendData(3) = CByte(cont_ter)
            SendData(4) = &H1
            SendData(5) = CByte(Asc("#"))
            SendData(6) = 64
            SendData(7) = 64
            Do While Timer1.Enabled
                My.Application.DoEvents()
            Loop

            For i = 0 To 7
                If COMSelect.SerialPort1.IsOpen Then
                    COMSelect.SerialPort1.Write(SendData, i, 1)
                    My.Application.DoEvents()
                    For rouhi = 0 To &H3E8
                        My.Application.DoEvents()
                    Next
                End If
            Next

            ' When Button_Command is C_timer_start, a pending stop request is not sent during polling.
            If Button_Command = C_timer_start Then

            Else

                If STOP_STANDBY Then
                    STOP_SOUSIN()
                End If

            End If


            Timer1.Enabled = True
            Do While Timer1.Enabled
                My.Application.DoEvents()
            Loop

            If COMSelect.SerialPort1.IsOpen Then i = COMSelect.SerialPort1.BytesToRead Else i = 0

            If i <> 0 Then
                Exit For
            Else
                If Stop_Command Then
                    Exit For
                Else
                End If

            End If
        Next
        If i = 0 Then
            ' The no-reply message and tuusin_error are raised only when a reply was expected, no
            ' stop was requested and FirstTransmit is hidden; outou is cleared in every no-reply
            ' case.
            If hensinmati = True And Stop_Command = False And FirstTransmit.Visible = False Then
                MsgBox("No reply.", MsgBoxStyle.Critical, "Receive")
                tuusin_error = True
                tuusin_stop = False
            End If
            outou = False
            Exit Sub
        End If

        ' Reads exactly the count seen above into RendData, starting at index 0, over a cleared
        ' buffer, so a shorter reply shows no bytes of an older one. Bytes that arrive later stay in
        ' the port buffer for the next read.
        Array.Clear(RendData, 0, RendData.Length)
        For j = 0 To i - 1
            If COMSelect.SerialPort1.IsOpen Then
                COMSelect.SerialPort1.Read(RendData, j, 1)
                My.Application.DoEvents()
            End If
        Next

        outou = True
        Exit Sub

Error_Handler:
        MsgBox("Error in receiving.", MsgBoxStyle.Critical, "Receive")
        outou = False

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Turning the timer off on its first tick makes each enable-then-wait loop a one-shot
        ' delay of Timer1's interval.
        Timer1.Enabled = False

    End Sub

    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
        ' Clears the row's error text once editing ends, so an earlier error mark does not outlast
        ' the edit.
        DataGridView2.Rows(e.RowIndex).ErrorText = String.Empty

    End Sub

    ''' <summary>
    ''' Disables each command button, menu item, both grids, Kai, Hei and Timer2. STOP_C is not
    ''' touched here, so it keeps its current state during an exchange.
    ''' </summary>
    Private Sub First_syori()
        POS.Enabled = False
        PRM.Enabled = False
        Ver.Enabled = False
        COM_SETTEI.Enabled = False
        R_ERR.Enabled = False
        PNT.Enabled = False
        I_PRM.Enabled = False
        I_PNT.Enabled = False
        I_ERR.Enabled = False
        W_PRM.Enabled = False
        W_PNT.Enabled = False
        W_PRM.Enabled = False
        ORG.Enabled = False
        MOVP0.Enabled = False
        MOVP1.Enabled = False
        DIO.Enabled = False
        Teach_Set.Enabled = False

        DisplayingErrorHistoryToolStripMenuItem.Enabled = False
        VerInformationToolStripMenuItem.Enabled = False
        ReceivePointToolStripMenuItem.Enabled = False
        ReceiveParameterToolStripMenuItem.Enabled = False
        InitializeErrorHistoryToolStripMenuItem.Enabled = False
        InitializeParameterToolStripMenuItem.Enabled = False
        InitializePointToolStripMenuItem.Enabled = False
        SendParameterToolStripMenuItem.Enabled = False
        SendPointToolStripMenuItem.Enabled = False
        ContinuousOperationToolStripMenuItem.Enabled = False
        COMSetupToolStripMenuItem.Enabled = False

        GRID_ALL_ENABLE(1, 1)
        Kai.Enabled = False
        Hei.Enabled = False
        Timer2.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-enables every control First_syori disables, plus STOP_C, and turns Timer2 back on.
    ''' </summary>
    Private Sub last_syori()

        POS.Enabled = True
        PRM.Enabled = True
        Ver.Enabled = True
        COM_SETTEI.Enabled = True
        R_ERR.Enabled = True
        PNT.Enabled = True
        I_PRM.Enabled = True
        I_PNT.Enabled = True
        I_ERR.Enabled = True
        I_PRM.Enabled = True
        I_ERR.Enabled = True
        W_PNT.Enabled = True
        W_PRM.Enabled = True
        ORG.Enabled = True
        MOVP0.Enabled = True
        MOVP1.Enabled = True
        STOP_C.Enabled = True
        DIO.Enabled = True
        Teach_Set.Enabled = True


        DisplayingErrorHistoryToolStripMenuItem.Enabled = True
        VerInformationToolStripMenuItem.Enabled = True
        ReceivePointToolStripMenuItem.Enabled = True
        ReceiveParameterToolStripMenuItem.Enabled = True
        InitializeErrorHistoryToolStripMenuItem.Enabled = True
        InitializeParameterToolStripMenuItem.Enabled = True
        InitializePointToolStripMenuItem.Enabled = True
        SendParameterToolStripMenuItem.Enabled = True
        SendPointToolStripMenuItem.Enabled = True
        ContinuousOperationToolStripMenuItem.Enabled = True
        COMSetupToolStripMenuItem.Enabled = True

        GRID_ALL_ENABLE(0, 0)
        Kai.Enabled = True
        Hei.Enabled = True
        Timer2.Enabled = True


    End Sub

    ''' <summary>
    ''' Code 0 enables a grid, 1 disables it, and 2 leaves it unchanged. Any value of 3 or more
    ''' shows "Abnormal." and also leaves the grid unchanged.
    ''' </summary>
    Private Sub GRID_ALL_ENABLE(ByVal PointGrid As Byte, ByVal ParameterGrid As Byte)
        If PointGrid >= 3 Then MsgBox("Abnormal.")
        If ParameterGrid >= 3 Then MsgBox("Abnormal.")

        If PointGrid = 0 Then
            DataGridView2.Enabled = True
        ElseIf PointGrid = 1 Then
            DataGridView2.Enabled = False
        End If

        If ParameterGrid = 0 Then
            DataGridView1.Enabled = True
        ElseIf ParameterGrid = 1 Then
            DataGridView1.Enabled = False
        End If

    End Sub


End Class
