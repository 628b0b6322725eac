' Runs the form's command loop: one sub polls Button_Command on every pass, runs the matching
' series of command strings through command_sousin and jusin_kaisuu_hyouji, and then, in the
' shared Error_End block, either resets Button_Command or moves it on to the next command. Write
' commands are built from grid cells: columns 0 and 1 of DataGridView1 become "@WPRM" strings, and
' the point columns of DataGridView2 become "@WPNT" strings. Read commands are followed by
' refilling the grids. Form-level flags decide whether a series goes on, aborts to Error_End or
' chains into another command; these include tuusin_error, outou, STOP_STANDBY and whether
' FirstTransmit is visible. The loop runs until C_end hides the form or a runtime error reaches
' ERROR_Happen, and Mouse_Leave_Check ends the repeated-command loop of cases 52 and 53.
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays in its loop for the life of the session. Application.DoEvents between steps lets the
    ''' form process pending window messages, so other handlers can run while a series is in
    ''' progress. The only ways out are C_end, which leaves through Error_End_END, and a runtime
    ''' error, which lands in ERROR_Happen and ends the sub.
    ''' </summary>
    Private Sub M_LOOP_1()
        Dim Robo_No As Integer
ERROR_RETURN:
        ' Any runtime error in the loop goes to ERROR_Happen, such as grid text that Int or an
        ' Integer assignment cannot convert. That handler does not resume, so after an error the
        ' loop does not run again.
        On Error GoTo ERROR_Happen

        ' Holds the command seen at the start of a pass. Error_End compares it with Button_Command
        ' to tell whether a new command arrived while the pass was running.
        Dim Busy_Judge As Integer
        Dim P_Address1 As Integer
        Dim P_Address2 As Integer
        Dim PRM_Value As String
        Dim Write_Grid_Data As String

        Do While 1
            ' The error and stop flags are cleared at the start of every pass, so a failure left
            ' by the previous command cannot abort the next one.
            Dim Confirm_Result As Integer = 0
            tuusin_error = False
            tuusin_stop = False
            Application.DoEvents()

            Busy_Judge = Button_Command

            Select Case Button_Command
                Case C_Origin
                    ' If tuusin_kakunin returns 1, nothing is sent and control jumps straight to
                    ' the Error_End bookkeeping. Most of the cases below open with the same guard.
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End
                    Bar_Start()
                    Application.DoEvents()
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@ORG")
                    ' @ORG is followed by a jusin_kaisuu_hyouji call whose second argument is 420,
                    ' against 8 for the position query. The same 420 is used wherever @ORG is
                    ' issued in this loop.
                    jusin_kaisuu_hyouji(1, 420, "", True)
                    command_sousin("@?POS")
                    jusin_kaisuu_hyouji(1, 8, "Displaying current position", True)
                    Bar_End()
                    tuusin_Data_jusin(Button_Command)

                Case C_HomeStay0, C_HomeStay1
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End
                    Bar_Start()
                    Application.DoEvents()
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    ' The outer Case accepts both values, so this inner Select only picks the
                    ' number after @MOVP: C_HomeStay0 gives "@MOVP 0" and C_HomeStay1 gives "@MOVP
                    ' 1".
                    Select Case Button_Command
                        Case C_HomeStay0
                            command_sousin("@MOVP 0")
                        Case C_HomeStay1
                            command_sousin("@MOVP 1")
                    End Select
                    jusin_kaisuu_hyouji(1, 420, "", True)
                    command_sousin("@?POS")
                    jusin_kaisuu_hyouji(1, 8, "Displaying current position", True)
                    Bar_End()
                    tuusin_Data_jusin(Button_Command)

                Case C_VersionCheck
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@?Ver")
                    jusin_kaisuu_hyouji(2, 8, "Displaying Ver. information", True)
                    tuusin_Data_jusin(Button_Command)

                Case C_ErrorHistory
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@RERR 0")
                    jusin_kaisuu_hyouji(1, 8, "Displaying error history", True)
                    tuusin_Data_jusin(Button_Command)

                Case C_RERRINIT
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@IERR")
                    jusin_kaisuu_hyouji(1, 8, "Initializing error history", True)
                    tuusin_Data_jusin(Button_Command)

                Case C_PointReceive
                    ' While FirstTransmit is showing, the confirmation, Bar_Start and "@RPRM 0"
                    ' steps are skipped and the series starts directly at the point reads.
                    If FirstTransmit.Visible = False Then
                        Confirm_Result = tuusin_kakunin(Button_Command)
                        If Confirm_Result = 1 Then GoTo Error_End
                        Bar_Start()
                        Application.DoEvents()
                        jusin_kaisuu_hyoujinashi_Saisyo()
                        command_sousin("@RPRM 0")
                        jusin_kaisuu_hyouji(2, 10, "Obtaining robot No. for display", True)
                    End If

                    ' The outer loop covers only column 6 and the inner loop rows 0 and 1. On each
                    ' of those rows whose column 0 reads "D", column 6 is blanked before new point
                    ' data is read.
                    P_Address1 = 6
                    Do
                        P_Address2 = 0
                        Do
                            If DataGridView2.Item(0, P_Address2).Value = "D" Then
                                DataGridView2.Item(P_Address1, P_Address2).Value = ""
                            End If
                            P_Address2 = P_Address2 + 1
                        Loop Until P_Address2 > 1
                        P_Address1 = P_Address1 + 1
                    Loop Until P_Address1 > 6

                    ' Reads point 0 and then point 1 with "@RPNT 0" and "@RPNT 1". If outou is
                    ' False after a read, the rest are skipped, and inside the FirstTransmit
                    ' series its Button1 is made visible.
                    P_Address1 = 0
                    Do
                        command_sousin("@RPNT " & P_Address1)
                        jusin_kaisuu_hyouji(2, 8, "Displaying point", True)
                        If outou = False Then
                            If FirstTransmit.Visible = True Then
                                FirstTransmit.Button1.Visible = True
                            End If
                            Exit Do
                        End If
                        P_Address1 = P_Address1 + 1
                    Loop Until P_Address1 > 1
                    Bar_End()
                    If FirstTransmit.Visible = False Then tuusin_Data_jusin(Button_Command)
                Case C_ParameterReceive
                    ' Outside FirstTransmit this is an ordinary confirmed command. Inside it, the
                    ' outou left by the preceding point read decides: False ends the series at
                    ' once and shows Button1.
                    If FirstTransmit.Visible = False Then
                        Confirm_Result = tuusin_kakunin(Button_Command)
                        If Confirm_Result = 1 Then GoTo Error_End
                        Bar_Start()
                        Application.DoEvents()
                        jusin_kaisuu_hyoujinashi_Saisyo()
                    Else
                        If outou = False Then
                            If FirstTransmit.Visible = True Then
                                FirstTransmit.Button1.Visible = True
                            End If
                            GoTo Error_End
                        End If
                    End If
                    command_sousin("@?Ver")
                    jusin_kaisuu_hyouji(2, 10, "Displaying Ver. information", True)
                    ' If the version query failed, the NG result is reported and no parameter is
                    ' read, so the grid keeps its old contents.
                    If tuusin_error = True Then
                        Bar_End()
                        tuusin_NG_Data_sousin(Button_Command)
                    Else
                        ' Scans numbers 0 to 55 but reads only the 16 listed ones. The number is
                        ' appended with no space, so 21 builds "@RPRM21", and SelectPRM is set to
                        ' that number just before each read.
                        P_Address1 = 0
                        Do
                            Select Case P_Address1
                                Case 0, 1, 2, 3, 5, 6, 21, 30, 31, 32, 33, 34, 37, 38, 39, 44
                                    SelectPRM = P_Address1
                                    command_sousin("@RPRM" & P_Address1)
                                    jusin_kaisuu_hyouji(2, 8, "Displaying parameter", True)
                                    ' A missing response stops the scan but still falls through to
                                    ' Trans1_2_AddOff, so the grid is rebuilt from whatever was
                                    ' read so far.
                                    If outou = False Then GoTo Trans1_2_AddOff
                            End Select
                            P_Address1 = P_Address1 + 1
                        Loop Until P_Address1 > 55
Trans1_2_AddOff:
                        ' The robot number comes from row 0, column 1 of DataGridView1.
                        ' INIT_PRM_Menu keeps it for C_PointInitialize and C_DefoltWrite_Menu, and
                        ' a cell that does not convert to Integer raises an error handled by
                        ' ERROR_Happen.
                        Robo_No = DataGridView1.Item(1, 0).Value
                        Parameter_Grid_First_Input(Robo_No, False, False)
                        INIT_PRM_Menu = Robo_No
                        Call Paramerter_No_Change()
                        Bar_End()
                        If FirstTransmit.Visible = False Then tuusin_Data_jusin(Button_Command)
                    End If

                Case C_PointDataWrite
                    On Error GoTo ERROR_Happen
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End
                    Bar_Start()
                    Application.DoEvents()
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@RPRM 0")
                    jusin_kaisuu_hyouji(2, 10, "Obtaining robot No. for display", True)
                    If tuusin_error = True Then
                        Bar_End()
                        tuusin_NG_Data_sousin(Button_Command)
                    Else
                        P_Address1 = 0
                        ' Writes rows 0 and 1 of DataGridView2 in order. When a write fails, the
                        ' series stops at that row and later rows are not sent.
                        Do
                            Dim Write_Point_Data As String = ""
                            Dim Point_Mode As String
                            Dim Point_Position As String
                            Dim Point_Deceleration As String
                            Dim Point_Speed As String
                            Dim Point_Acceleration As String
                            Dim Point_Power As String = 0
                            Dim Point_No As String

                            Point_No = DataGridView2.Item(0, P_Address1).FormattedValue
                            Point_Mode = DataGridView2.Item(1, P_Address1).FormattedValue
                            Point_Position = DataGridView2.Item(2, P_Address1).FormattedValue
                            Point_Speed = DataGridView2.Item(3, P_Address1).FormattedValue
                            Point_Acceleration = DataGridView2.Item(4, P_Address1).FormattedValue
                            Point_Deceleration = DataGridView2.Item(5, P_Address1).FormattedValue
                            Point_Power = DataGridView2.Item(6, P_Address1).FormattedValue
                            ' Built from columns 0 to 5 of the row. For example, the values 0, H,
                            ' 100, 50, 0, 200 and a column 6 of 1 give "@WPNT 0,H,100,50,0,200,1".
                            ' Column 6 is appended only when Point_Mode is "H".
                            Write_Point_Data = "@WPNT " & Point_No & "," & Point_Mode & "," & Point_Position & "," & Point_Speed & "," & Point_Acceleration & "," & Point_Deceleration
                            If Point_Mode = "H" Then
                                Write_Point_Data = Write_Point_Data & "," & Point_Power
                            End If
                            command_sousin(Write_Point_Data)
                            ' ReceiveData shows the string that was just passed to command_sousin.
                            ReceiveData.Text = Write_Point_Data
                            jusin_kaisuu_hyouji(1, 8, "", True)
                            If tuusin_error = True Then
                                Bar_End()
                                tuusin_NG_Data_sousin(Button_Command)
                                GoTo Error_End
                            End If
                            P_Address1 = P_Address1 + 1
                        Loop Until P_Address1 > 1
                        Bar_End()
                        tuusin_Data_jusin(Button_Command)
                    End If

                Case C_ParameterDataWrite
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End

                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@RPRM 0")
                    ' A failure on this first read reports NG and ends the series. This case has
                    ' not called Bar_Start at this point.
                    jusin_kaisuu_hyouji(2, 10, "Robot No. for check", True)
                    If tuusin_error = True Then
                        tuusin_NG_Data_sousin(Button_Command)
                        GoTo Error_End
                    End If
                    command_sousin("@?Ver")
                    jusin_kaisuu_hyouji(2, 10, "Displaying Ver. information", True)
                    If tuusin_error = True Then
                        Bar_End()
                        tuusin_NG_Data_sousin(Button_Command)
                        GoTo Error_End
                    End If

                    ' Looks up VersionData in StopSwitchFunction_And_OriginShift for indexes 0 to
                    ' 50. On a match the loop exits with that index; with no match P_Address2 ends
                    ' at 51, which is the value tested below.
                    P_Address2 = 0
                    Do
                        If VersionData = StopSwitchFunction_And_OriginShift(P_Address2) Then Exit Do
                        P_Address2 = P_Address2 + 1
                    Loop Until P_Address2 > 50

                    ' The origin-shift limit is checked only for versions not found in that table.
                    ' The value is in row 5, column 1 of DataGridView1, and "**" there skips the
                    ' check.
                    If P_Address2 = 51 Then
                        PRM_Value = DataGridView1.Item(1, 5).Value
                        If PRM_Value = "**" Then GoTo Parameter_Write_Point_OK
                        ' Compares the magnitude of the whole-number part. Int rounds down, so
                        ' "-60.5" becomes -61 and then 61, which the default limit of 50 rejects
                        ' before anything is written.
                        Dim Origin_Shift As Integer = System.Math.Abs(Int(DataGridView1.Item(1, 5).Value))
                        Dim Max_Origin_Shift As Integer
                        ' Robot numbers grouped in one Case share one limit from
                        ' OriginShiftVolume_InputRange, and any number not listed falls back to
                        ' 50.
                        Select Case Check_RoboNo
                            Case RoboNo_IBM2A5x10_018PS, RoboNo_IBM2A5x10
                                Max_Origin_Shift = OriginShiftVolume_InputRange.Robo_No_100
                            Case RoboNo_KURNA635D_028PS, RoboNo_KURNA635DS
                                Max_Origin_Shift = OriginShiftVolume_InputRange.Robo_No_101
                            Case RoboNo_FIRST1_CM50V
                                Max_Origin_Shift = OriginShiftVolume_InputRange.Robo_No_110
                            Case RoboNo_FIRST1_CM50V_D25, RoboNo_FIRST1_CM50V_D38
                                Max_Origin_Shift = OriginShiftVolume_InputRange.Robo_No_111
                            Case RoboNo_KURNA639_C01, RoboNo_KURNA639_C02, RoboNo_KURNA639_C03, RoboNo_KURNA639_C04, RoboNo_KURNA639CS
                                Max_Origin_Shift = OriginShiftVolume_InputRange.Robo_No_120
                            Case RoboNo_KURNA639SMT, RoboNo_KURNA639SMTS
                                Max_Origin_Shift = OriginShiftVolume_InputRange.Robo_No_121
                            Case Else
                                Max_Origin_Shift = 50
                        End Select
                        ' A value above the limit reports NG and writes nothing, while a value
                        ' equal to the limit passes.
                        If Origin_Shift > Max_Origin_Shift Then
                            tuusin_NG_Data_sousin(Button_Command)
                            GoTo Error_End
                        End If
                    End If
Parameter_Write_Point_OK:
                    Bar_Start()
                    Application.DoEvents()

                    jusin_kaisuu_hyoujinashi_Saisyo()
                    ' Walks rows 1 to 15 of DataGridView1, so row 0 is never written. Rows 3, 5
                    ' and 10 take the Parameter_Point_Write path; every other row is sent as
                    ' "@WPRM number,value", so number 2 with value 30 gives "@WPRM 2,30".
                    P_Address1 = 1
                    Do
                        If P_Address1 = 3 Or P_Address1 = 5 Or P_Address1 = 10 Then
                            GoTo Parameter_Point_Write
                        Else
                            Write_Grid_Data = "@WPRM " & DataGridView1.Item(0, P_Address1).Value & "," & DataGridView1.Item(1, P_Address1).Value
                            command_sousin(Write_Grid_Data)
                            ReceiveData.Text = Write_Grid_Data
                            jusin_kaisuu_hyouji(1, 8, "", True)
                            If tuusin_error = True Then
                                Bar_End()
                                tuusin_NG_Data_sousin(Button_Command)
                                GoTo Error_End
                            End If
                            ' Jumps to the increment at the foot of the loop, past the handling
                            ' for rows 3, 5 and 10.
                            GoTo Parameter_Write_OK
                        End If
Parameter_Point_Write:
                        ' The version lookup is repeated for each of rows 3, 5 and 10. On a match
                        ' the row is not written, and the parameter grid is refilled from the
                        ' robot number in row 0 instead.
                        P_Address2 = 0
                        Do
                            If VersionData = StopSwitchFunction_And_OriginShift(P_Address2) Then
                                Robo_No = DataGridView1.Item(1, 0).Value
                                Parameter_Grid_First_Input(Robo_No, False, False)
                                Exit Do
                            End If
                            P_Address2 = P_Address2 + 1
                        Loop Until P_Address2 > 50

                        ' For versions not in the table, "**" in one of these rows means the value
                        ' is read back with "@RPRM" and the grid refilled. Any other value is
                        ' written exactly like the ordinary rows.
                        If P_Address2 = 51 Then
                            PRM_Value = DataGridView1.Item(1, P_Address1).Value
                            If PRM_Value = "**" Then
                                SelectPRM = DataGridView1.Item(0, P_Address1).Value
                                command_sousin("@RPRM" & DataGridView1.Item(0, P_Address1).Value)
                                jusin_kaisuu_hyouji(2, 8, "Displaying parameter", True)
                                If tuusin_error = True Then
                                    Bar_End()
                                    tuusin_NG_Data_sousin(Button_Command)
                                    GoTo Error_End
                                End If
                                Robo_No = DataGridView1.Item(1, 0).Value
                                Parameter_Grid_First_Input(Robo_No, False, False)
                            Else
                                Write_Grid_Data = "@WPRM " & DataGridView1.Item(0, P_Address1).Value & "," & DataGridView1.Item(1, P_Address1).Value
                                command_sousin(Write_Grid_Data)
                                ReceiveData.Text = Write_Grid_Data
                                jusin_kaisuu_hyouji(1, 8, "", True)
                                If tuusin_error = True Then
                                    Bar_End()
                                    tuusin_NG_Data_sousin(Button_Command)
                                    GoTo Error_End
                                End If
                            End If
                        End If
                        GoTo Parameter_Write_OK
Parameter_Write_OK:
                        P_Address1 = P_Address1 + 1
                    Loop Until P_Address1 > 15

                    Bar_End()
                    tuusin_Data_jusin(Button_Command)

                Case C_PointInitialize
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End

                    Bar_Start()
                    Application.DoEvents()
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    ' Unlike the write cases, replies here are not checked against tuusin_error.
                    ' The point grid is refilled from INIT_PRM_Menu, which C_ParameterReceive
                    ' sets.
                    command_sousin("@RPRM 0")
                    jusin_kaisuu_hyouji(2, 10, "Obtaining robot No. for display", True)
                    command_sousin("@IPNT")
                    jusin_kaisuu_hyouji(1, 20, "", True)
                    Point_Grid_First_Input(INIT_PRM_Menu)
                    Bar_End()
                    tuusin_Data_jusin(Button_Command)

                Case C_DefoltWrite, C_DefoltWrite_Menu
                    Confirm_Result = tuusin_kakunin(Button_Command)
                    If Confirm_Result = 1 Then GoTo Error_End
                    Bar_Start()
                    Application.DoEvents()
                    command_sousin("@?Ver")
                    jusin_kaisuu_hyouji(2, 10, "Displaying Ver. information", True)
                    If tuusin_error = True Then
                        Bar_End()
                        tuusin_NG_Data_sousin(Button_Command)
                        GoTo Error_End
                    End If

                    Select Case Button_Command
                        Case C_DefoltWrite
                            ' C_DefoltWrite takes the first three characters of PRM0_Text, so
                            ' "100: IBM2A5x10" gives 100, and text that does not start with a
                            ' number raises an error handled by ERROR_Happen. C_DefoltWrite_Menu
                            ' uses INIT_PRM_Menu instead.
                            Robo_No = Mid(PRM0_Text.Text, 1, 3)
                        Case C_DefoltWrite_Menu
                            Robo_No = INIT_PRM_Menu
                    End Select
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@IPRM " & Robo_No)

                    cont_ter = 0
                    jusin_kaisuu_hyouji(1, 30, "", True)
                    Parameter_Grid_First_Input(Robo_No, True, False)
                    ' After the grid is rebuilt for Robo_No with True as the second argument,
                    ' column 4 of rows 0 to 15 is copied into column 1, so each row's value column
                    ' matches its column 4.
                    P_Address1 = 0
                    Do
                        DataGridView1.Item(1, P_Address1).Value = DataGridView1.Item(4, P_Address1).Value
                        Application.DoEvents()
                        P_Address1 = P_Address1 + 1
                    Loop Until P_Address1 > 15
                    Bar_End()
                    tuusin_Data_jusin(Button_Command)

                ' Cases 52 and 53 share one path and differ only in the repeated command: 52 sends
                ' "@X-" and 53 sends "@X+". The branch below is chosen by H_ORG after the "@?ORG"
                ' query.
                Case 52, 53
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@?ORG")
                    jusin_kaisuu_hyouji(2, 8, "Teaching movement", True)
                    If tuusin_error = True Then
                        Bar_End()
                        tuusin_NG_Data_sousin(Button_Command)
                    Else
                        ' With H_ORG at 0, the origin series runs instead, with Kai and Hei
                        ' disabled until it finishes. If tuusin_kakunin returns 1, only Teach_End
                        ' is set and nothing is sent.
                        If H_ORG = 0 Then
                            Kai.Enabled = False
                            Hei.Enabled = False
                            Confirm_Result = tuusin_kakunin(Button_Command)
                            If Confirm_Result = 1 Then
                                Teach_End = True
                                Application.DoEvents()
                            Else
                                Application.DoEvents()
                                Kai.Enabled = False
                                Hei.Enabled = False
                                Bar_Start()
                                Application.DoEvents()
                                command_sousin("@ORG")
                                jusin_kaisuu_hyouji(1, 420, "", True)

                                command_sousin("@?POS")
                                jusin_kaisuu_hyouji(1, 8, "Displaying teaching position", True)
                                Bar_End()
                                tuusin_Data_jusin(Button_Command)
                                last_syori()
                                Application.DoEvents()
                                Kai.Enabled = True
                                Hei.Enabled = True
                                Application.DoEvents()
                            End If

                            '動作開始指示コマンドを送る処理
                        Else
                            ' Repeats the command while kaihei_stop stays False. The loop also
                            ' ends as soon as Mouse_Leave_Check reports that the left button is no
                            ' longer held, so the command repeats only while the button stays
                            ' down.
                            kaihei_stop = False
                            Do While kaihei_stop = False
                                Select Case Button_Command
                                    Case 52
                                        command_sousin("@X-")
                                    Case 53
                                        command_sousin("@X+")
                                End Select
                                jusin_kaisuu_hyouji(1, 50, "", True)
                                ' A failed step reports NG, runs last_syori and skips to
                                ' Error_End, which ends the repetition.
                                If tuusin_error = True Then
                                    tuusin_NG_Data_sousin(Button_Command)
                                    last_syori()
                                    GoTo Error_End
                                End If

                                ' When Teach_Sentaku is set, a position query follows each
                                ' repeated step.
                                If Teach_Sentaku Then
                                    command_sousin("@?POS")
                                    jusin_kaisuu_hyouji(2, 8, "Displaying teaching position", True)
                                End If

                                If Mouse_Leave_Check() = 1 Then
                                    Exit Do
                                End If
                            Loop
                            last_syori()
                        End If
                    End If

                ' This case has no tuusin_kakunin check. It reads parameter 0 and then runs the
                ' same origin and position series as C_Origin.
                Case C_Paramet_Hozon
                    Bar_Start()
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@RPRM 0")
                    jusin_kaisuu_hyouji(2, 10, "Displaying current position", True)

                    command_sousin("@ORG")
                    jusin_kaisuu_hyouji(1, 420, "", True)
                    command_sousin("@?POS")
                    jusin_kaisuu_hyouji(1, 8, "Displaying current position", True)
                    Bar_End()
                    tuusin_Data_jusin(Button_Command)

                Case C_POS_Jyusin
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@?POS")
                    jusin_kaisuu_hyouji(2, 8, "Displaying current position", True)
                    ' MsgBox is modal, so the loop waits here until the message is closed.
                    MsgBox("Receiving completed.", MsgBoxStyle.OkOnly, "Communicate")

                Case C_IO_Jyusin
                    jusin_kaisuu_hyoujinashi_Saisyo()
                    command_sousin("@RDIO")
                    jusin_kaisuu_hyouji(3, 8, "Displaying I/O", True)
                    MsgBox("Receiving completed.", MsgBoxStyle.OkOnly, "Communicate")

                Case C_CheckSend_debug
                    ' Sets SendData(3) from ADRS.Text. One or two characters are converted whole,
                    ' so "7" gives 7 and "12" gives 12, while empty text or three or more
                    ' characters give 0. Non-numeric text raises an error handled by ERROR_Happen.
                    Select Case Len(ADRS.Text)
                        Case 1
                            SendData(3) = Int(Microsoft.VisualBasic.Right(ADRS.Text, 1))
                        Case 2
                            SendData(3) = Int(Microsoft.VisualBasic.Right(ADRS.Text, 2))
                        Case Else
                            SendData(3) = 0
                    End Select
                    ReceiveData.Text = ""
                    Application.DoEvents()
                    ' The port is closed and reopened before the debug string is passed on.
                    COMSelect.SerialPort1.Close()
                    Application.DoEvents()
                    COMSelect.SerialPort1.Open()
                    Application.DoEvents()
                    command_sousin_debug(Freedom.Text)
                    jusin_kaisuu_hyouji_debug(10)

                Case C_timer_start
                    ReceiveData.Text = ""
                    command_sousin("@?POS")
                    ' As in C_Busy_Get, False is passed as the last argument. A pending
                    ' STOP_STANDBY is handled after each query, not only at Error_End.
                    jusin_kaisuu_hyouji(2, 8, "Displaying current position", False)
                    If STOP_STANDBY = True Then STOP_SOUSIN()
                    command_sousin("@RDIO")
                    jusin_kaisuu_hyouji(3, 8, "Displaying I/O", False)
                    If STOP_STANDBY = True Then STOP_SOUSIN()

                Case C_end
                    ' Shuts the session down: it closes the port, clears outou, Pnt_Grid, T_Time
                    ' and the timers, and returns to COMSelect with its port list rebuilt. It then
                    ' hides this form and sets the eight indicators back to Silver before leaving
                    ' the loop.
                    COMSelect.SerialPort1.Close()
                    outou = False
                    Pnt_Grid = 0
                    Timer2.Enabled = False
                    Timer3.Enabled = False
                    T_Time = False
                    COMSelect.COM_BOX.Text = ""
                    COMSelect.COM_BOX.Items.Clear()
                    COMSelect.COM_Settei_Again()

                    COMSelect.Show()
                    Application.DoEvents()
                    Me.Hide()

                    O_STAY1.BackColor = Color.Silver
                    O_STAY0.BackColor = Color.Silver
                    O_BUSY.BackColor = Color.Silver
                    O_READY.BackColor = Color.Silver
                    II_ORG.BackColor = Color.Silver
                    I_STOP.BackColor = Color.Silver
                    I_GO0.BackColor = Color.Silver
                    I_GO1.BackColor = Color.Silver
                    ReceiveData.Text = ""
                    Application.DoEvents()
                    ' Exit Do goes to Error_End_END, skipping the per-pass bookkeeping below.
                    Exit Do

                Case C_Busy_Get
                    ' The idle command: each pass makes one jusin_kaisuu_hyouji call with 2 as its
                    ' second argument and False as its last.
                    jusin_kaisuu_hyouji(1, 2, "", False)
                    Application.DoEvents()
            End Select

' Every case ends here, whether it finished normally or aborted through GoTo Error_End.
Error_End:
            Application.DoEvents()
            If STOP_STANDBY Then
                'Name Command is Stop
                STOP_SOUSIN()
            End If
            ' last_syori runs here whenever Hei was left disabled, except during C_timer_start.
            If Button_Command <> C_timer_start Then
                If Hei.Enabled = False Then
                    last_syori()
                End If
            End If
            ' If Button_Command has not changed since the pass began, the command is finished and
            ' the loop drops back to C_Busy_Get. A different value means a new command arrived
            ' during the pass and is kept for the next one. While FirstTransmit is visible the
            ' command is also kept, so the blocks below can chain it.
            If Busy_Judge = Button_Command Then
                If FirstTransmit.Visible = False Then
                    Button_Command = C_Busy_Get
                End If
            End If

            ' Ends the FirstTransmit series after a parameter read. With outou True, FirstTransmit
            ' is hidden and reset and this form is shown; either way Button_Command returns to
            ' C_Busy_Get.
            If Button_Command = C_ParameterReceive Then
                If outou = True Then
                    If FirstTransmit.Visible = True Then
                        FirstTransmit.Hide()
                        FirstTransmit.ComboBox1.Text = "100: IBM2A5x10"
                        FirstTransmit.GroupBox1.Visible = False
                        FirstTransmit.Label1.Visible = True
                        Me.Show()
                        Button_Command = C_Busy_Get
                        Application.DoEvents()
                    End If
                End If
            End If
            ' At most one of these two blocks runs: when outou was True the block above has
            ' already changed Button_Command. With outou False, FirstTransmit stays open with
            ' GroupBox1 shown so the user can act on the failure.
            If Button_Command = C_ParameterReceive Then
                If outou = False Then
                    If FirstTransmit.Visible = True Then
                        FirstTransmit.ComboBox1.Text = "100: IBM2A5x10"
                        FirstTransmit.Label1.Visible = False
                        FirstTransmit.GroupBox1.Visible = True
                        Button_Command = C_Busy_Get
                        Application.DoEvents()
                    End If
                End If
            End If

            ' In the first-transmit sequence, a finished point read moves straight on to
            ' C_ParameterReceive on the next pass. This works only because the Busy_Judge step above
            ' leaves Button_Command alone while FirstTransmit is visible.
            If Button_Command = C_PointReceive Then
                If FirstTransmit.Visible = True Then
                    Button_Command = C_ParameterReceive
                    Application.DoEvents()
                End If
            End If

            ' Stop_Command is cleared and Bar_End runs on every pass, including idle passes.
            Stop_Command = False
            Bar_End()
        Loop
Error_End_END:
        ' Reached only by Exit Do from C_end.
        Button_Command = C_Busy_Get
        last_syori()
        Exit Sub
ERROR_Happen:
        ' After an error the loop does not resume. The command is reset, FirstTransmit is closed
        ' if it was open and this form is shown, Timer3 is enabled, Timer4 is disabled, and the
        ' sub ends.
        MsgBox("Abnormality occurred.", MsgBoxStyle.Critical, "Abnormality")
        Button_Command = C_Busy_Get
        last_syori()
        If FirstTransmit.Visible Then
            FirstTransmit.Hide()
            Me.Show()
            Application.DoEvents()
        End If
        Timer3.Enabled = True
        Timer4.Enabled = False

    End Sub

    '==========================================================
    ' 左クリックが押されている場合 
    '   戻　り：0(押されている) 
    '　　　　：1(押されていない)
    '==========================================================
    Private Function Mouse_Leave_Check() As Integer
        ' Control.MouseButtons is read at the moment of the call, not taken from an event. Because
        ' the test uses =, Left held together with another button does not match and returns 1.
        If System.Windows.Forms.Control.MouseButtons = System.Windows.Forms.MouseButtons.Left Then
            Return 0
        Else
            Return 1
        End If
    End Function

End Class
