' Handles the display side of the main form: it cleans up values typed into two grids, runs the
' progress bar, shows message boxes after communication commands, sets column widths at load,
' prints a grid and updates a clock label. The cell handlers read the current cell address, cut
' and reformat the text, and jump to an error label when a conversion fails. Timer4 moves the
' progress bar, and Bar_Start and Bar_End switch it on and off. tuusin_Data_jusin reads the shared
' flags tuusin_error and tuusin_stop and resets the one it reports, so an error outranks a stop,
' and a stop outranks the per-command message.
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TRUE is 0 and the later members take 1, 2 and 3 in order, stored as a Byte.
    ''' </summary>
    Enum GRID_ALL_ENABLE_SELECT As Byte
        GRID_ALL_ENABLE_SELECT_TRUE = 0
        GRID_ALL_ENABLE_SELECT_FALSE
        GRID_ALL_ENABLE_SELECT_NON
        GRID_ALL_ENABLE_SELECT_ALL
    End Enum

    ''' <summary>
    ''' Numbered the same way as GRID_ALL_ENABLE_SELECT: 0 to 3, stored as a Byte.
    ''' </summary>
    Enum GRID_ALL_VISIBLE_SELECT As Byte
        GRID_ALL_VISIBLE_SELECT_TRUE = 0
        GRID_ALL_VISIBLE_SELECT_FALSE
        GRID_ALL_VISIBLE_SELECT_NON
        GRID_ALL_VISIBLE_SELECT_ALL
    End Enum

    ''' <summary>
    ''' Bound to both CellValidated and CellEndEdit, so one edit is usually processed twice. The
    ''' steps give the same text when run again on formatted output, for example "12.345" becomes
    ''' "12.3" and stays "12.3". The cell comes from CurrentCellAddress, not from the event
    ''' arguments.
    ''' </summary>
    Private Sub DataGridView2_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellValidated, DataGridView2.CellEndEdit

        ' Any failed conversion of cell text, such as Single or Int on non-numeric input, jumps to
        ' Err_Click.
        On Error GoTo Err_Click

        Dim ka_st As String
        Dim ka_hyou As String


        Dim ka_no As Integer
        Dim tmp_no_ini As Integer
        Dim ka_wariai As Single

        Dim hyou_no_w As Integer

        Dim CurCell As Point
        CurCell = DataGridView2.CurrentCellAddress
        ka_no = CurCell.X
        hyou_no_w = CurCell.Y

        Select Case ka_no

            ' Size columns are cut to their first six characters before conversion, so "1234567"
            ' becomes "123456".
            Case P2_SIZE_Y To P2_SIZE_T
                DataGridView2(ka_no, hyou_no_w).Value = Mid(DataGridView2(ka_no, hyou_no_w).Value, 1, 6)
        End Select

        ka_st = DataGridView2(ka_no, hyou_no_w).FormattedValue
        ka_hyou = DataGridView2(1, hyou_no_w).FormattedValue

        ' Stores the edited row index in Prm_Grid for other code on the form.
        Prm_Grid = DataGridView2.CurrentCellAddress.Y


        Select Case ka_hyou

            ' When column 1 of the row shows "D", the P2_EXCI cell of that row is blanked on every
            ' pass.
            Case "D"

                DataGridView2(P2_EXCI, hyou_no_w).Value = ""

        End Select

        Select Case ka_no

            ' The Y value is converted to Single and shown with one decimal, so "2.46" becomes
            ' "2.5". An empty cell is left untouched.
            Case P2_SIZE_Y 'Y

                If DataGridView2(ka_no, hyou_no_w).Value <> "" Then

                    ka_wariai = DataGridView2(ka_no, hyou_no_w).Value

                    DataGridView2(ka_no, hyou_no_w).Value = Format(ka_wariai, "0.0")


                End If


            ' Int truncates toward negative infinity, so "7.9" becomes "7" and "-2.5" becomes
            ' "-3".
            Case P2_SIZE_B To P2_SIZE_T '基数部

                If DataGridView2(ka_no, hyou_no_w).Value <> "" Then

                    tmp_no_ini = Int(DataGridView2(ka_no, hyou_no_w).Value)
                    DataGridView2(ka_no, hyou_no_w).Value = Format(tmp_no_ini, "0")

                End If
        End Select

        Exit Sub

Err_Click:
        ' Clears the offending cell and lets the grid repaint before the modal box. The message
        ' appears only for the Y and B to T columns; other columns are cleared silently.
        DataGridView2(ka_no, hyou_no_w).Value = ""
        My.Application.DoEvents()

        Select Case ka_no
            Case P2_SIZE_Y
                MsgBox("Integer entry only.", MsgBoxStyle.Critical, "Error")
            Case P2_SIZE_B To P2_SIZE_T
                MsgBox("Integer entry only.", MsgBoxStyle.Critical, "Error")

        End Select

    End Sub

    ''' <summary>
    ''' Also bound to both CellValidated and CellEndEdit. It always reworks column 1 of the current
    ''' row, whichever column was edited: it cuts the text to six characters, then stores its Int
    ''' value, so "12.7" becomes 12.
    ''' </summary>
    Private Sub DataGridView1_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValidated, DataGridView1.CellEndEdit

        On Error GoTo Err_Click

        Dim ka_st As String
        Dim ka_hyou As String

        Dim ka_no As Integer
        Dim hyou_no As Integer

        Dim CurCell As Point
        CurCell = DataGridView1.CurrentCellAddress

        ka_no = CurCell.X
        hyou_no = CurCell.Y

        DataGridView1(1, hyou_no).Value = Mid(DataGridView1(1, hyou_no).Value, 1, 6)

        ka_st = DataGridView1(ka_no, hyou_no).FormattedValue
        ka_hyou = DataGridView1(1, hyou_no).FormattedValue

        Dim ka_no_ini As Integer

        ' Int on text that is not numeric raises an error before IsNumeric runs, so such input
        ' ends in Err_Click, not in the Else path.
        If IsNumeric(Format(Int(DataGridView1(1, hyou_no).Value), "0")) Then

            ka_no_ini = Format(Int(DataGridView1(1, hyou_no).Value), "0")
            DataGridView1(1, hyou_no).Value = ka_no_ini

        End If

        Exit Sub

Err_Click:

        ' A cell holding "**" fails conversion but is left as it is with no message.
        If DataGridView1(1, hyou_no).Value <> "**" Then
            MsgBox("Integer entry only.", MsgBoxStyle.Critical, "Error")
        End If

    End Sub

    Private Sub PRM0_Text_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PRM0_Text.KeyPress

        ' Marking every key as handled stops typing into the box, so its text changes only through
        ' code such as Paramerter_No_Change.
        e.Handled = True

    End Sub

    Private Sub Paramerter_No_Change()
        ' Turns the INIT_PRM_Menu code into its display label. Any code not listed shows the label
        ' for 100.
        Select Case INIT_PRM_Menu

            Case 100
                PRM0_Text.Text = "100: IBM2A5x10"
            Case 101
                PRM0_Text.Text = "101: IBM2A5x20"
            Case 110
                PRM0_Text.Text = "110: IBM2A10x20"
            Case 111
                PRM0_Text.Text = "111: IBM2A10x30"
            Case 120
                PRM0_Text.Text = "120: IBM2A16x32"
            Case 121
                PRM0_Text.Text = "121: IBM2A16x48"

            Case Else

                PRM0_Text.Text = "100: IBM2A5x10"

        End Select

    End Sub

    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick

        ' Steps of 4 from 0 land exactly on 100, so the bar cycles 0, 4, …, 96, 100, then back to
        ' 0. A value that falls in neither range is left unchanged.
        Select Case ProgressBar1.Value

            Case 0 To 99

                ProgressBar1.Value += 4

                My.Application.DoEvents()

            Case 100

                ProgressBar1.Value = 0

                My.Application.DoEvents()

        End Select


    End Sub

    ''' <summary>
    ''' Stops the animation and empties the bar.
    ''' </summary>
    Private Sub Bar_End()
        Timer4.Enabled = False
        ProgressBar1.Value = 0

    End Sub

    ''' <summary>
    ''' Starts the animation from an empty bar, and Timer4_Tick then fills it.
    ''' </summary>
    Private Sub Bar_Start()

        Timer4.Enabled = True
        ProgressBar1.Value = 0

    End Sub

    ''' <summary>
    ''' Shows the result message for a finished command. Command codes not listed show nothing.
    ''' </summary>
    Private Sub tuusin_Data_jusin(ByVal Command_data As Integer)

        Dim rcv_error As Boolean = True

        ' The error flag is checked before the stop flag, and each branch clears its own flag so
        ' the next command starts clean.
        Select Case tuusin_error

            Case False

                Select Case tuusin_stop

                    Case False

                        Select Case Command_data

                            Case 0

                                '正常に終了
                                MsgBox("Completed.", vbOKOnly, "Communicate")

                            Case 1, 2

                                MsgBox("Point move is completed.", vbOKOnly, "Communicate")

                            Case 10

                                ' Adds the application's ProductVersion and the Ver_Controller
                                ' value to the message.
                                MsgBox("Receiving completed." & vbCrLf _
                                & vbCrLf & "Support software version: Ver." & Application.ProductVersion.ToString _
                                & vbCrLf & "Controller version: Ver." & Ver_Controller _
                                , vbOKOnly, "Communicate")

                            Case 11, 12, 20, 21
                                MsgBox("Receiving completed.", vbOKOnly, "Communicate")

                            Case 13, 22 To 23, 32 To 33
                                MsgBox("Sending completed.", vbOKOnly, "Communicate")

                            Case 14 To 16, 24 To 26
                                MsgBox("Initializing completed.", vbOKOnly, "Communicate")

                            Case 17

                                ' Appends the BAT_DATA value as it stands.
                                MsgBox("Receiving completed." & vbCrLf & vbCrLf _
                                & "Battery remaining capacity: " & BAT_DATA _
                                , vbOKOnly, "Communicate")

                            Case 30

                                MsgBox("Origin return completed, detect size in next.", vbOKOnly, "Detecting size")

                            Case 31
                                MsgBox("Detecting completed.", vbOKOnly, "Detecting size")
                            Case 34

                                MsgBox("Sending completed.", vbOKOnly, "Size")

                            Case 50

                                MsgBox("Cuts excitation. Move to setting position by hand, and then push SET button.", vbOKOnly, "Direct teaching")

                            Case 51

                                MsgBox("Perform teaching by +/- button, and then push SET button.", vbOKOnly, "Teaching movement")

                            Case 54 To 56

                                MsgBox("Completed.", vbOKOnly, "Communicate")

                        End Select

                    Case True

                        MsgBox("Stop is entered.", vbOKOnly, "Stop")
                        tuusin_stop = False

                End Select

            Case True

                MsgBox("Error occurred.", vbOKOnly, "Error")
                tuusin_error = False

        End Select
    End Sub

    ''' <summary>
    ''' Shows the message for a failed or refused command. Codes 22 and 23 point to the sent data,
    ''' and 30, 31 and 50 to 53 to an error or STOP.
    ''' </summary>
    Private Sub tuusin_NG_Data_sousin(ByVal Command_data As Integer)

        Select Case Command_data

            Case 22, 23

                MsgBox("Error in data, check the sending data.", vbOKOnly, "Communicate")

            Case 30, 31, 50 To 53

                MsgBox("Error occurred, or STOP is entered.", vbOKOnly, "Communicate")

            Case Else

                MsgBox("Data error.", vbOKOnly, "Communicate")

        End Select


    End Sub
    ''' <summary>
    ''' Each column width is a percentage of the grid's Maxsize. For example, a Maxsize of 600 and a
    ''' width value of 15 gives 600 * 15 / 100 = 90 pixels, rounded to an integer.
    ''' </summary>
    Private Sub Main_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.Columns(0).Width = Grid1_Maxsize * Grid1_No_Width / 100
        DataGridView1.Columns(1).Width = Grid1_Maxsize * Grid1_Atai_Width / 100
        DataGridView1.Columns(2).Width = Grid1_Maxsize * Grid1_Hanni_Width / 100
        DataGridView1.Columns(3).Width = Grid1_Maxsize * Grid1_Tanni_Width / 100
        DataGridView1.Columns(4).Width = Grid1_Maxsize * Grid1_Syokiti_Width / 100
        DataGridView1.Columns(5).Width = Grid1_Maxsize * Grid1_Comment_Width / 100

        DataGridView2.Columns(0).Width = Grid2_Maxsize * Grid2_No_Width / 100
        DataGridView2.Columns(1).Width = Grid2_Maxsize * Grid2_Mode_Width / 100
        DataGridView2.Columns(2).Width = Grid2_Maxsize * Grid2_Iti_Width / 100
        DataGridView2.Columns(3).Width = Grid2_Maxsize * Grid2_Sokudo_Width / 100
        DataGridView2.Columns(4).Width = Grid2_Maxsize * Grid2_Kasokudo_Width / 100
        DataGridView2.Columns(5).Width = Grid2_Maxsize * Grid2_Gensokudo_Width / 100
        DataGridView2.Columns(6).Width = Grid2_Maxsize * Grid2_Tikara_Width / 100


        ' Makes sure COMSelect is not left showing when the main form opens.
        If COMSelect.Visible Then
            COMSelect.Hide()
        End If

        ' Sets the starting state of the shared flags Teach_Sentaku and STOP_STANDBY.
        Teach_Sentaku = True
        STOP_STANDBY = False

    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Row_No As Integer
        Dim Col_No As Integer

        ' page chooses which grid is drawn. HasMorePages is never set, so each print job gives a
        ' single page. Columns are 90 pixels apart, with column 5 pushed 30 more to the right, and
        ' rows are 15 pixels apart under the header line.
        Select Case page

            Case 0   'Grid2

                For Col_No = 0 To 5
                    Select Case Col_No

                        Case 0 To 4
                            e.Graphics.DrawString(DataGridView2.Columns(Col_No).HeaderText, New Font("Arial", 9), Brushes.Black, e.MarginBounds.Left + Col_No * 90, e.MarginBounds.Top)

                        Case 5

                            e.Graphics.DrawString(DataGridView2.Columns(Col_No).HeaderText, New Font("Arial", 9), Brushes.Black, e.MarginBounds.Left + Col_No * 90 + 30, e.MarginBounds.Top)

                    End Select
                Next Col_No

                For Col_No = 0 To 5
                    ' Reads fixed row indexes 0 to 63, so DataGridView2 must hold at least 64
                    ' rows. Row 0 prints at Top + 15.
                    For Row_No = 0 To 63
                        Select Case Col_No
                            Case 0 To 4
                                e.Graphics.DrawString(DataGridView2(Col_No, Row_No).Value, New Font("Arial", 9), Brushes.Black, e.MarginBounds.Left + Col_No * 90, e.MarginBounds.Top + (Row_No + 1) * 15)

                            Case 5
                                e.Graphics.DrawString(DataGridView2(Col_No, Row_No).Value, New Font("Arial", 9), Brushes.Black, e.MarginBounds.Left + Col_No * 90 + 30, e.MarginBounds.Top + (Row_No + 1) * 15)
                        End Select
                    Next Row_No
                Next Col_No

            Case 1  'Grid1

                ' Prints headers for columns 0 to 2, but the loop below prints values only for
                ' columns 0 and 1, over rows 0 to 22.
                For Col_No = 0 To 2

                    e.Graphics.DrawString(DataGridView1.Columns(Col_No).HeaderText, New Font("Arial", 9), Brushes.Black, e.MarginBounds.Left + Col_No * 90, e.MarginBounds.Top)


                Next Col_No

                For Col_No = 0 To 1

                    For Row_No = 0 To 22

                        e.Graphics.DrawString(DataGridView1(Col_No, Row_No).Value, New Font("Arial", 9), Brushes.Black, e.MarginBounds.Left + Col_No * 90, e.MarginBounds.Top + (Row_No + 1) * 15)

                    Next Row_No

                Next Col_No

        End Select

    End Sub

    ''' <summary>
    ''' Enter in Freedom acts like clicking COMMAND_S, passing on the key event arguments.
    ''' </summary>
    Private Sub Freedom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Freedom.KeyPress

        Select Case e.KeyChar

            Case ControlChars.Cr

                Call COMMAND_S_Click(sender, e)

        End Select

    End Sub


    ''' <summary>
    ''' Backspace blanks the whole current cell, not just one character.
    ''' </summary>
    Private Sub DataGridView2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView2.KeyPress

        Select Case e.KeyChar
            Case ControlChars.Back
                Dim keyCol As Integer = DataGridView2.CurrentCellAddress.X
                Dim keyRow As Integer = DataGridView2.CurrentCellAddress.Y
                DataGridView2.Item(keyCol, keyRow).Value = ""

        End Select

    End Sub

    Private Sub STOP_SOUSIN()

        STOP_STANDBY = False
        command_sousin("@STOP")
        jusin_kaisuu_hyouji(1, 1, "", False)

        Stop_Command = True

        STOP_C.Enabled = True
        STOPToolStripMenuItem.Enabled = True

    End Sub

    ''' <summary>
    ''' Turns LocalTime into text and drops its last three characters. With a time ending in ":ss"
    ''' this removes the seconds, so "10:15:42" shows as "10:15".
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        Dim localTimeString As String
        localTimeString = My.Computer.Clock.LocalTime
        Clock_Hyouji.Text = Mid(localTimeString, 1, Len(localTimeString) - 3)

    End Sub
End Class
