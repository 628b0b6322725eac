' Handles the main form's menu and toolbar actions: saving and loading the grid data as a
' comma-separated file, queuing device commands, teaching a position and ending the program. Most
' command handlers only store a code in Button_Command, and tuusin_kakunin holds the confirmation
' prompt for each code. M_LOOP_1 is called here from Timer3 and on closing. New, Open, Save, Close
' and form closing all ask whether to save first and share Data_Save_Function, whose result (0
' cancelled, 1 written, 2 error) each caller maps to its own messages. Data_Save_Function and
' Data_Open_Click share one layout: point rows come from DataGridView2, and sixteen parameter
' values come from column 1 of DataGridView1.
Imports System.IO
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per start: it clears the send error, stop and reply flags and the point row,
    ''' switches to Timer2, turns itself off, then enters M_LOOP_1.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        tuusin_error = False '送信中のエラー（ExitモードをTrue
        tuusin_stop = False     '送信中のストップボタン（ExitモードをTrue
        outou = False
        Pnt_Grid = 0
        Timer2.Enabled = True
        T_Time = False
        ' Disabled before M_LOOP_1 is entered, so this handler does its work only once per
        ' enabling.
        Timer3.Enabled = False
        M_LOOP_1()

    End Sub
    ''' <summary>
    ''' After the save prompt, a finished save (1) or No reloads the point grid for INIT_PRM_Menu
    ''' and resets the parameters; a cancelled save dialog (0) leaves everything as it is.
    ''' </summary>
    Private Sub New_Data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles New_Data.Click, NewToolStripMenuItem.Click
        Dim MsgBox_ans2, Return_Value As Integer
        On Error GoTo BTN_SET_ERR
        ' Open, Save and COM setup make the same two calls in the same order before doing their
        ' own work.
        GRID_ALL_ENABLE(1, 1)
        GRID_ALL_ENABLE(0, 0)
        MsgBox_ans2 = MsgBox("Save the data?", MsgBoxStyle.YesNoCancel, "Newly creating")
        Select Case MsgBox_ans2
            Case MsgBoxResult.Yes
                Return_Value = Data_Save_Function(sender, e)
            Case MsgBoxResult.No
                ' No is treated like a finished save (1), so the reset below still runs.
                Return_Value = 1
            Case MsgBoxResult.Cancel
                Exit Sub
        End Select
        Select Case Return_Value
            Case 0
                Exit Sub
            Case 1
                Point_Grid_First_Input(INIT_PRM_Menu)
                ' Rows 0 to 15 are the sixteen parameter rows that Open fills and Save writes;
                ' each row's column 4 value is copied into the edited column 1.
                For iu = 0 To 15
                    DataGridView1.Item(1, iu).Value = DataGridView1.Item(4, iu).Value
                Next
                MsgBox("Completed.", MsgBoxStyle.OkOnly, "Newly creating")
            Case 2
                MsgBox("File may be opened, check the file.", MsgBoxStyle.Critical, "Newly creating")
        End Select
        Exit Sub
BTN_SET_ERR:

        MsgBox("Check the file.", MsgBoxStyle.Critical, "Newly creating")
    End Sub
    ''' <summary>
    ''' Loads a file written by Data_Save_Function into both grids, then rebuilds the parameter grid
    ''' for the PRM0 value it holds.
    ''' </summary>
    Private Sub Data_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Data_Open.Click, OpenToolStripMenuItem.Click
        On Error GoTo BTN_SET_ERR
        Dim DO_filename As String
        Dim openStream As Stream = Nothing
        Dim Data_Array(2000) As String
        Dim iu3, iu As Integer
        Dim S1 As String
        GRID_ALL_ENABLE(1, 1)
        GRID_ALL_ENABLE(0, 0)
        Dim MsgBox_ans, Return_Value As Integer
        MsgBox_ans = MsgBox("Save the data?", MsgBoxStyle.YesNoCancel, "Open")
        Select Case MsgBox_ans
            Case MsgBoxResult.Yes
                Return_Value = Data_Save_Function(sender, e)
            Case MsgBoxResult.No
            Case MsgBoxResult.Cancel
                Exit Sub
        End Select
        ' Return_Value stays 0 on No, so both No and a cancelled save dialog go on to the file
        ' dialog; only a save error (2) stops here.
        Select Case Return_Value
            Case 0
            Case 1
            Case 2
                MsgBox("File may be opened, check the file.", MsgBoxStyle.Critical, "Open")
                Exit Sub
        End Select
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The stream is opened and closed at once; only the dialog's file name is used later,
            ' read through file number 1.
            openStream = OpenFileDialog1.OpenFile
            If Not openStream Is Nothing Then
            End If
            If Not openStream Is Nothing Then
                openStream.Close()
            End If
        Else
            Exit Sub
        End If
        DO_filename = OpenFileDialog1.FileName
        If (DO_filename = "") Then Exit Sub
        FileOpen(1, DO_filename, OpenMode.Input)
        ' Each Input call reads one field, split at commas and line ends, into sender, which is
        ' reused as a holder; reading stops at end of file or after 2001 fields.
        For iu = 0 To 2000
            Input(1, sender)
            Data_Array(iu) = sender
            If EOF(1) = True Then Exit For
        Next
        FileClose(1)
        ' The first field must be the "iB-Move" tag that Data_Save_Function writes; any other file
        ' is refused before either grid changes.
        If Data_Array(0) = "iB-Move" Then
            For iu = 10 To 29
                S1 = Data_Array(iu)
                iu3 = iu \ 10 - 1
                ' Right(iu, 1) is the last digit as a one-character string, so the "1" To "6"
                ' range picks slots 1 to 6.
                Select Case Microsoft.VisualBasic.Right(iu, 1)
                    Case "1" To "6"
                        Dim ju As Integer
                        ju = Microsoft.VisualBasic.Int(Microsoft.VisualBasic.Right(iu, 1))
                        DataGridView2.Item(ju, iu3).Value = S1
                    Case Else
                End Select
            Next
            iu3 = 0
            For iu = 30 To 579
                S1 = Data_Array(iu)
                Select Case iu
                    Case 31, 41, 51, 61, 81, 91, 241, 331, 341, 351, 361, 371, 401, 411, 421, 471
                        DataGridView1.Item(1, iu3).Value = S1
                        iu3 = iu3 + 1
                        ' Field 61 is PRM3 (grid row 3): "**" there takes VersionData from
                        ' StopSwitchFunction_And_OriginShift(0), while any other value sets
                        ' "NormalVersion".
                        If iu = 61 Then
                            If S1 = "**" Then
                                VersionData = StopSwitchFunction_And_OriginShift(0) '20071208 追加
                            Else
                                VersionData = "NormalVersion"
                            End If
                        End If
                End Select
            Next
        Else
            MsgBox("Can't be opened.", MsgBoxStyle.Critical, "Open")
            Exit Sub
        End If
        ' Row 0 holds PRM0; its integer part becomes INIT_PRM_Menu before the parameter grid is
        ' rebuilt for it.
        INIT_PRM_Menu = Int(DataGridView1.Item(1, 0).Value)
        Parameter_Grid_First_Input(INIT_PRM_Menu, False, False)
        Paramerter_No_Change()
        MsgBox("Completed.", MsgBoxStyle.OkOnly, "Open")
        Exit Sub
BTN_SET_ERR:

        ' A read error leaves file number 1 open; it is closed so the next Open or Save can use it.
        FileClose(1)
        MsgBox("File may be opened, check the file.", MsgBoxStyle.Critical, "Open")
    End Sub
    ''' <summary>
    ''' Data_Save_Function runs only on Yes; No leaves Return_Value at 0 and, like a cancelled
    ''' dialog, exits with no message.
    ''' </summary>
    Private Sub Data_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Data_Save.Click, SaveToolStripMenuItem.Click
        On Error GoTo BTN_SET_ERR1
        GRID_ALL_ENABLE(1, 1)
        GRID_ALL_ENABLE(0, 0)

        Dim MsgBox_ans, Return_Value As Integer
        MsgBox_ans = MsgBox("Save the data?", MsgBoxStyle.YesNoCancel, "Save")
        Select Case MsgBox_ans
            Case MsgBoxResult.Yes
                Return_Value = Data_Save_Function(sender, e)
            Case MsgBoxResult.No
            Case MsgBoxResult.Cancel
                Exit Sub
        End Select
        Select Case Return_Value
            Case 0
                Exit Sub
            Case 1
                MsgBox("Completed.", MsgBoxStyle.OkOnly, "Save")
            Case 2
                MsgBox("File may be opened, check the file.", MsgBoxStyle.Critical, "Save")
                Exit Sub
        End Select
        Exit Sub
BTN_SET_ERR1:

        MsgBox("Can't be saved.", MsgBoxStyle.Critical, "Save")
    End Sub
    Private Sub COM_SETTEI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COM_SETTEI.Click, COMSetupToolStripMenuItem.Click
        GRID_ALL_ENABLE(1, 1)
        GRID_ALL_ENABLE(0, 0)
        ' The COM_Hyouji text serves as the connection state. Only "Not connected" opens the port
        ' selection and hides this form; otherwise C_end is queued.
        If COM_Hyouji.Text = "Not connected" Then
SS1:
            ' The reply flag, point row and timer flag are cleared as in Timer3_Tick before
            ' COM_Settei_Again refills the emptied port list.
            outou = 0
            Pnt_Grid = 0
            T_Time = 0
            COMSelect.COM_BOX.Text = ""
            COMSelect.COM_BOX.Items.Clear()
            COMSelect.COM_Settei_Again()
            COMSelect.Show()
            ' The form is hidden rather than closed, so its grids keep their data while COMSelect
            ' is shown.
            Me.Hide()
            My.Application.DoEvents()
            Exit Sub
        End If
        Button_Command = C_end
        Exit Sub
    End Sub
    ''' <summary>
    ''' This and the following command buttons only queue a code in Button_Command; tuusin_kakunin
    ''' holds the prompt text for each code.
    ''' </summary>
    Private Sub I_PNT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_PNT.Click, InitializePointToolStripMenuItem.Click
        Button_Command = C_PointInitialize
    End Sub
    Private Sub I_PRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_PRM.Click
        Button_Command = C_DefoltWrite
    End Sub
    Private Sub I_PRM_100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_PRM_100.Click
        ' These handlers set INIT_PRM_Menu, the parameter set to initialize with, before
        ' requesting C_DefoltWrite_Menu. C_DefoltWrite leaves INIT_PRM_Menu unchanged.
        INIT_PRM_Menu = 100
        Button_Command = C_DefoltWrite_Menu
    End Sub
    Private Sub I_PRM_101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_PRM_101.Click
        INIT_PRM_Menu = 101
        Button_Command = C_DefoltWrite_Menu
    End Sub
    Private Sub I_PRM_110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_PRM_110.Click
        INIT_PRM_Menu = 110
        Button_Command = C_DefoltWrite_Menu
    End Sub
    Private Sub I_PRM_111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_PRM_111.Click
        INIT_PRM_Menu = 111
        Button_Command = C_DefoltWrite_Menu
    End Sub
    Private Sub I_PRM_120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_PRM_120.Click
        INIT_PRM_Menu = 120
        Button_Command = C_DefoltWrite_Menu
    End Sub
    Private Sub I_PRM_121_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_PRM_121.Click
        INIT_PRM_Menu = 121
        Button_Command = C_DefoltWrite_Menu
    End Sub
    Private Sub I_ERR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles I_ERR.Click, InitializeErrorHistoryToolStripMenuItem.Click
        Button_Command = C_RERRINIT
    End Sub
    Private Sub W_PNT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles W_PNT.Click, SendPointToolStripMenuItem.Click
        Button_Command = C_PointDataWrite
    End Sub
    Private Sub W_PRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles W_PRM.Click, SendParameterToolStripMenuItem.Click
        Button_Command = C_ParameterDataWrite
    End Sub
    Private Sub PNT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PNT.Click, ReceivePointToolStripMenuItem.Click
        Button_Command = C_PointReceive
    End Sub
    Private Sub PRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PRM.Click, ReceiveParameterToolStripMenuItem.Click
        Button_Command = C_ParameterReceive
    End Sub
    Private Sub R_ERR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R_ERR.Click, DisplayingErrorHistoryToolStripMenuItem.Click
        Button_Command = C_ErrorHistory
    End Sub
    Private Sub Ver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ver.Click, VerInformationToolStripMenuItem.Click
        Button_Command = C_VersionCheck
    End Sub
    Private Sub ORG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ORG.Click, ReturnToOriginToolStripMenuItem.Click
        Button_Command = C_Origin
    End Sub
    ''' <summary>
    ''' Both the button and the menu item are disabled, so STOP can be requested once; STOP_STANDBY
    ''' stays True until KaiHei_MouseUp clears it.
    ''' </summary>
    Private Sub STOP_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STOP_C.Click, STOPToolStripMenuItem.Click
        STOP_C.Enabled = False
        STOPToolStripMenuItem.Enabled = False
        STOP_STANDBY = True
    End Sub
    Private Sub MOVP0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MOVP0.Click, MoveToP0ToolStripMenuItem.Click
        Button_Command = C_HomeStay0
    End Sub
    Private Sub MOVP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MOVP1.Click, MoveToP1ToolStripMenuItem.Click
        Button_Command = C_HomeStay1
    End Sub
    ''' <summary>
    ''' The text is converted to Single, and text that is not a number jumps to SS1. The value goes
    ''' to column 2 of DataGridView2 at row Pnt_Grid with one decimal, e.g. "12.34" gives "12.3" and
    ''' "7" gives "7.0". Teach_End is set on both paths.
    ''' </summary>
    Private Sub Teach_Set_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Teach_Set.Click
        Dim Teach_Data As Single
        On Error GoTo SS1
        Teach_Data = Teach_Pos.Text

        DataGridView2.Item(2, Int(Pnt_Grid)).Value = Format(Teach_Data, "0.0")
        Teach_End = True
        Exit Sub
SS1:
        MsgBox("Error in data", MsgBoxStyle.Critical, "Data")
        Teach_End = True
    End Sub
    ''' <summary>
    ''' Pressing Kai queues code 53 and pressing Hei queues 52; tuusin_kakunin gives both the origin
    ''' prompt.
    ''' </summary>
    Private Sub Kai_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Kai.MouseDown
        Button_Command = 53
    End Sub
    ''' <summary>
    ''' Releasing either button raises kaihei_stop and clears Stop_Command and STOP_STANDBY, so a
    ''' STOP pressed during the hold is cleared too.
    ''' </summary>
    Private Sub KaiHei_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Kai.MouseUp, Hei.MouseUp
        kaihei_stop = True
        Stop_Command = False
        STOP_STANDBY = False

    End Sub
    Private Sub Hei_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Hei.MouseDown
        Button_Command = 52
    End Sub
    Private Sub Main_Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An error before End only shows a message; e.Cancel stays False, so the form still
        ' closes.
        On Error GoTo kaihei_ERR
        Dim Return_Value As Integer
SAIAKU:
        Dim MsgBox_ans As Integer
        MsgBox_ans = MsgBox("Save the data?", MsgBoxStyle.YesNoCancel, "Save")
        Select Case MsgBox_ans
            Case MsgBoxResult.Yes
                Return_Value = Data_Save_Function(sender, e)
                ' Cancelling the save dialog asks the question again, and so does a save error (2)
                ' after its message.
                If Return_Value = 2 Then
                    MsgBox("File may be opened, check the file.", MsgBoxStyle.Critical, "Save")
                End If
                If Return_Value <> 1 Then
                    GoTo SAIAKU
                End If
            Case MsgBoxResult.No
            ' Cancel sets e.Cancel so the form stays open; No goes on to shut down without saving.
            Case MsgBoxResult.Cancel
                e.Cancel = True
                Exit Sub
        End Select
        My.Application.DoEvents()
        ' C_end is the same request COM_SETTEI_Click queues when connected. M_LOOP_1 runs it
        ' before End stops the process at once.
        Button_Command = C_end
        M_LOOP_1()
        End
        Exit Sub
kaihei_ERR:
        MsgBox("Error occurred.", MsgBoxStyle.Critical, "Error")
    End Sub
    ''' <summary>
    ''' The first three characters give the parameter set, e.g. "110…" gives 110. When
    ''' FirstTransmit.Button1 is visible both grids are reloaded with (True, True); otherwise only
    ''' the parameter grid is reloaded with (False, False). A prefix that is not a number raises an
    ''' error at the first Int, and the handler leaves with INIT_PRM_Menu unchanged.
    ''' </summary>
    Private Sub PRM0_Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PRM0_Text.TextChanged
        On Error GoTo kaihei_ERR

        If FirstTransmit.Button1.Visible Then
            Parameter_Grid_First_Input(Microsoft.VisualBasic.Int(Microsoft.VisualBasic.Mid(PRM0_Text.Text, 1, 3)), True, True)
            Point_Grid_First_Input(Microsoft.VisualBasic.Int(Microsoft.VisualBasic.Mid(PRM0_Text.Text, 1, 3)))
        Else
            Parameter_Grid_First_Input(Microsoft.VisualBasic.Int(Microsoft.VisualBasic.Mid(PRM0_Text.Text, 1, 3)), False, False)
        End If
        INIT_PRM_Menu = Microsoft.VisualBasic.Mid(PRM0_Text.Text, 1, 3)
        ' When not connected, only the six set numbers the I_PRM_1xx items offer call
        ' GRID_ALL_ENABLE(0, 0); other values leave the grid as it is.
        If COM_Hyouji.Text = "Not connected" Then
            Select Case INIT_PRM_Menu
                Case 100, 101, 110, 111, 120, 121
                    GRID_ALL_ENABLE(0, 0)
            End Select
        End If
        Exit Sub
kaihei_ERR:
    End Sub
    ''' <summary>
    ''' Returns 0 for Yes and 1 for No. Each Button_Command code set in this form picks its prompt
    ''' here. Codes 52 and 53 share the origin prompt with C_Origin, and an unlisted code shows
    ''' "????".
    ''' </summary>
    Private Function tuusin_kakunin(ByVal Command_data As Integer) As Integer
        Dim MESS_1, Title_1 As String
        Select Case Command_data
            Case C_Origin, 52, 53
                MESS_1 = "Return to Origin?"
                Title_1 = "Return to Origin"
            Case C_HomeStay0
                MESS_1 = "Start moving to point P0?"
                Title_1 = "Moving point"
            Case C_HomeStay1
                MESS_1 = "Start moving to point P1?"
                Title_1 = "Moving point"
            Case C_VersionCheck
                MESS_1 = "Obtain Ver. information?"
                Title_1 = "Ver. information"
            Case C_ErrorHistory
                MESS_1 = "Obtain error history?"
                Title_1 = "Error history"
            Case C_RERRINIT
                MESS_1 = "Initialize error history?"
                Title_1 = "Initialization of error history"
            Case C_PointReceive
                MESS_1 = "Receive point data?"
                Title_1 = "Receiving point data"
            Case C_ParameterReceive
                MESS_1 = "Receive parameter data?"
                Title_1 = "Receiving parameter data"
            Case C_PointDataWrite
                MESS_1 = "Send point data?"
                Title_1 = "Sending point data"
            Case C_ParameterDataWrite
                MESS_1 = "Send parameter data?"
                Title_1 = "Sending parameter data"
            Case C_PointInitialize
                MESS_1 = "Initialize point data?"
                Title_1 = "Initializing point data"
            Case C_DefoltWrite
                MESS_1 = "Initialize parameter data?"
                Title_1 = "Initializing parameter data"
            Case C_DefoltWrite_Menu
                MESS_1 = "Initialize parameter data?"
                Title_1 = "Initializing parameter data"
            Case 51
                MESS_1 = "Perform teaching playback?"
                Title_1 = "Teaching playback"
            Case Else
                MESS_1 = "????"
                Title_1 = "????"
        End Select
        Dim Return_Value As Integer
        ' YesNo offers only these two buttons, so one of the two cases below always sets the
        ' result.
        Return_Value = MsgBox(MESS_1, MsgBoxStyle.YesNo, Title_1)
        Select Case Return_Value
            Case MsgBoxResult.Yes
                tuusin_kakunin = 0
            Case MsgBoxResult.No
                tuusin_kakunin = 1
        End Select
    End Function
    Private Function Data_Save_Function(ByVal sender As System.Object, ByVal e As System.EventArgs) As Integer
        On Error GoTo BTN_SET_ERR
        Dim stream As System.IO.Stream
        Dim Data_Array(2000) As String
        Dim Du, iu3, iu As Integer
        Dim DO_flname As String
        Dim Mojisuu As Integer
        stream = Nothing
        Du = 0
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Else
            Data_Save_Function = 0
            Exit Function
        End If
        ' Each line gets nine slots, each ending in a comma: slot 0 is the name and slot 1 the
        ' value, so PRM5 is saved as "PRM5=,<value>,,,,,,,,". Lines beyond 58 get only commas and
        ' are never written.
        For iu = 0 To 200
            For iu3 = 0 To 8
                Select Case iu
                    Case 0
                        Select Case iu3
                            Case 0
                                Data_Array(iu) = "iB-Move"
                        End Select
                    Case 1 To 2
                        Select Case iu3
                            Case 0
                                Data_Array(iu) = "P" & iu - 1 & "="
                            Case 1 To 6
                                ' The cell text is cut at its first carriage return, e.g. "12.5"
                                ' followed by CR LF is saved as "12.5". With no carriage return,
                                ' or one at position 1 (Mojisuu = 1), the whole value is kept.
                                Mojisuu = InStr((DataGridView2.Item(iu3, iu - 1).Value), Chr(13))
                                If (Mojisuu > 1) Then
                                    Data_Array(iu) = Data_Array(iu) & Mid(DataGridView2.Item(iu3, iu - 1).Value, 1, Mojisuu - 1)
                                Else
                                    Data_Array(iu) = Data_Array(iu) & DataGridView2.Item(iu3, iu - 1).Value
                                End If
                        End Select
                    Case 3 To 58
                        Select Case iu3
                            Case 0
                                Data_Array(iu) = "PRM" & iu - 3 & "="
                            Case 1
                                Select Case iu - 3
                                    ' Du moves through the sixteen grid rows only on listed
                                    ' numbers, e.g. PRM0–3 use rows 0–3, PRM4 is saved as "**" and
                                    ' PRM5 takes row 4; every other number is saved as "**".
                                    Case 0 To 3, 5 To 6, 21, 30 To 34, 37 To 39, 44
                                        Mojisuu = InStr((DataGridView1.Item(iu3, Du).Value), Chr(13))
                                        If (Mojisuu > 1) Then
                                            Data_Array(iu) = Data_Array(iu) & Mid(DataGridView1.Item(iu3, Du).Value, 1, Mojisuu - 1)
                                        Else
                                            Data_Array(iu) = Data_Array(iu) & DataGridView1.Item(iu3, Du).Value
                                        End If
                                        Du = Du + 1
                                    Case Else
                                        Data_Array(iu) = Data_Array(iu) & "**"
                                End Select
                        End Select
                End Select
                Data_Array(iu) = Data_Array(iu) & ","
            Next
        Next
        DO_flname = SaveFileDialog1.FileName
        ' A name ending in ".csv", in any letter case, is kept as it is; otherwise ".csv" is
        ' added, e.g. "data.txt" becomes "data.txt.csv" and "data" becomes "data.csv".
        If (Mid(DO_flname, Len(DO_flname) - 3, 1) = ".") Then
            If (Mid(DO_flname, Len(DO_flname) - 2, 1) = "c") Or (Mid(DO_flname, Len(DO_flname) - 2, 1) = "C") Then
                If (Mid(DO_flname, Len(DO_flname) - 1, 1) = "s") Or (Mid(DO_flname, Len(DO_flname) - 1, 1) = "S") Then
                    If (Mid(DO_flname, Len(DO_flname), 1) = "v") Or (Mid(DO_flname, Len(DO_flname), 1) = "V") Then
                        My.Application.DoEvents()
                    End If
                Else
                    DO_flname = DO_flname & ".csv"
                End If
            Else
                DO_flname = DO_flname & ".csv"
            End If
        Else
            DO_flname = DO_flname & ".csv"
        End If
        FileOpen(1, DO_flname, OpenMode.Output)
        For iu = 0 To 58
            ' Print writes the line text without quotes and WriteLine(1) ends the line; sender is
            ' reused to carry the text.
            sender = Data_Array(iu)
            Print(1, sender)
            WriteLine(1)
        Next
        FileClose(1)
        Return 1
        Exit Function
BTN_SET_ERR:
        ' A failed write leaves file number 1 open. Its first close can fail again on the data still
        ' held, so errors are passed over here and the second close releases the number.
        On Error GoTo -1
        On Error Resume Next
        FileClose(1)
        FileClose(1)
        Return 2
        Exit Function
    End Function
    ''' <summary>
    ''' Uses the same save loop as FormClosing: Cancel returns to the form, and an error jumps to
    ''' SS1, which shows no message.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        On Error GoTo SS1
        Dim MsgBox_ans As Integer
        Dim Return_Value As Integer
SAIAKU:
        MsgBox_ans = MsgBox("Save the data?", MsgBoxStyle.YesNoCancel, "Save")
        Select Case MsgBox_ans
            Case MsgBoxResult.Yes
                Return_Value = Data_Save_Function(sender, e)
                ' Cancelling the save dialog asks the question again, and so does a save error (2)
                ' after its message.
                If Return_Value = 2 Then
                    MsgBox("File may be opened, check the file.", MsgBoxStyle.Critical, "Save")
                End If
                If Return_Value <> 1 Then
                    GoTo SAIAKU
                End If
            Case MsgBoxResult.No
            Case MsgBoxResult.Cancel
                Exit Sub
        End Select
        ' End stops the process at once without raising FormClosing. The prompt and the C_end
        ' request there therefore do not run on this path.
        My.Application.DoEvents()
        End
        Exit Sub

SS1:
    End Sub
    ''' <summary>
    ''' Digits and Backspace always pass; "." passes only when syousuu is True and "-" only when
    ''' hu_data is True; any other key is swallowed by setting e.Handled. Each key is judged alone,
    ''' not against the text already in the box.
    ''' </summary>
    Private Sub suuji_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs, ByVal syousuu As Boolean, ByVal hu_data As Boolean)
        Select Case e.KeyChar
            Case "0" To "9"
                My.Application.DoEvents()
            Case Chr(Keys.Back)
                My.Application.DoEvents()
            Case "."
                If syousuu = True Then
                    My.Application.DoEvents()
                Else
                    e.Handled = True
                End If

            Case "-"
                If hu_data = True Then
                    My.Application.DoEvents()
                Else
                    e.Handled = True
                End If
            Case Else
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' The two position fields accept decimals and a minus sign, while SIZE_Sokudo below accepts
    ''' digits only.
    ''' </summary>
    Private Sub SIZE_Saidai_Iti_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        suuji_KeyPress(sender, e, True, True)
    End Sub
    Private Sub SIZE_Saisyou_Iti_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        suuji_KeyPress(sender, e, True, True)
    End Sub
    Private Sub SIZE_Sokudo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        suuji_KeyPress(sender, e, False, False)
        Exit Sub

    End Sub
    ''' <summary>
    ''' Teach_Pos accepts decimals and a minus sign, matching the Single conversion in
    ''' Teach_Set_Click.
    ''' </summary>
    Private Sub Teach_Pos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Teach_Pos.KeyPress
        suuji_KeyPress(sender, e, True, True)
    End Sub
End Class
