' Handles replies from the controller for the main form. Each receive routine asks command_jusin
' to fill データ.RendData, rebuilds the 26-byte buffer into a string and appends it to the
' ReceiveData log. Depending on the request label passed in, it then routes the reply into grids,
' text boxes, I/O indicator colours or shared fields. The shared flag outou tells the caller
' whether receiving went on normally, and NG or STOP replies set tuusin_error or tuusin_stop, read
' one more reply into NG_Box and clear outou. PRM_Grid_hyouji and PNT_Grid_hyouji parse one reply
' into shared fields, which the caller then copies into DataGridView1 or DataGridView2, and
' Grid1_Check validates values typed into the parameter grid when Enter is pressed.
Option Strict On

Imports System.IO.Ports
Imports System.Threading

Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives kaisuu replies in turn; Matikaisuu and jusinumu are only passed on to
    ''' command_jusin, while naiyou selects how each reply is used. The routine returns early when a
    ''' receive fails, when some branches see "OK", or after an NG or STOP reply has been handled.
    ''' </summary>
    Private Sub jusin_kaisuu_hyouji(ByVal kaisuu As Integer, ByVal Matikaisuu As Integer, ByVal naiyou As String, ByVal jusinumu As Boolean)
        Dim sisuu, index As Integer
        Dim cr As Byte
        Dim RendData_chr As String
        Dim i As Integer

        ' Each pass handles exactly one reply, and i counts the replies so branches can act on the
        ' first one only or skip the last one.
        For i = 1 To kaisuu
            RendData_chr = ""
            cr = 0

            ' command_jusin fills データ.RendData and sets outou; returning here leaves outou false
            ' for the caller to see.
            command_jusin(Matikaisuu, jusinumu)
            If outou = False Then
                Exit Sub
            End If
            ' All 26 bytes are appended, including the NULs after the reply text, so RendData_chr
            ' ends with NUL characters.
            For sisuu = 0 To 25

                RendData_chr &= Chr(データ.RendData(sisuu))

                ' A reply that begins CR, LF, NUL gives exactly this three-character string at
                ' sisuu = 2 and is dropped, so the text starts after the break; sisuu still counts
                ' from the buffer start, so cr remains a buffer position.
                If RendData_chr = vbCrLf & vbNullChar Then
                    My.Application.DoEvents()
                    RendData_chr = ""
                Else
                    ' cr keeps the buffer position of the first NUL outside that leading break.
                    ' Positions are 0-based while Mid is 1-based, so cr equals the 1-based
                    ' position of the last text character: "A=12" followed by a NUL at index 4
                    ' gives cr = 4.
                    If データ.RendData(sisuu) = 0 Then
                        If cr = 0 Then
                            cr = CByte(sisuu)
                        End If
                    End If
                End If
            Next sisuu
            ' The reply is logged before it is parsed, so replies that lead to an early return
            ' still appear in ReceiveData.
            ReceiveData.Text &= RendData_chr
            My.Application.DoEvents()

            ' Labels not listed below only log the reply and go through the NG/STOP check after
            ' this block.
            Select Case naiyou
                Case "Displaying parameter"
                    ' The last reply (i = kaisuu) is not parsed here; it is still logged and
                    ' checked for NG and STOP.
                    If i <> kaisuu Then
                        ' PRM_Grid_hyouji leaves the value text in PRM_jusin_data, which the
                        ' following lines read.
                        PRM_Grid_hyouji(i, cr, RendData_chr)
                        ' For parameter 0 the value also becomes INIT_PRM_Menu; CInt throws if the
                        ' text is not numeric.
                        If SelectPRM = 0 Then
                            INIT_PRM_Menu = CInt(PRM_jusin_data)
                            My.Application.DoEvents()
                        End If
                        ' Parameter numbers do not match grid rows directly: 0–3 go to rows 0–3, 5
                        ' and 6 to rows 4 and 5, 21 to row 6, 30–34 to rows 7–11, 37–39 to rows
                        ' 12–14 and 44 to row 15. Any other SelectPRM leaves the grid unchanged.
                        Select Case SelectPRM
                            Case 0
                                DataGridView1.Item(1, 0).Value() = PRM_jusin_data
                            Case 1
                                DataGridView1.Item(1, 1).Value() = PRM_jusin_data
                            Case 2
                                DataGridView1.Item(1, 2).Value() = PRM_jusin_data
                            Case 3
                                DataGridView1.Item(1, 3).Value() = PRM_jusin_data
                            Case 5
                                DataGridView1.Item(1, 4).Value() = PRM_jusin_data
                            Case 6
                                DataGridView1.Item(1, 5).Value() = PRM_jusin_data
                            Case 21
                                DataGridView1.Item(1, 6).Value() = PRM_jusin_data
                            Case 30
                                DataGridView1.Item(1, 7).Value() = PRM_jusin_data
                            Case 31
                                DataGridView1.Item(1, 8).Value() = PRM_jusin_data
                            Case 32
                                DataGridView1.Item(1, 9).Value() = PRM_jusin_data
                            Case 33
                                DataGridView1.Item(1, 10).Value() = PRM_jusin_data
                            Case 34
                                DataGridView1.Item(1, 11).Value() = PRM_jusin_data
                            Case 37
                                DataGridView1.Item(1, 12).Value() = PRM_jusin_data
                            Case 38
                                DataGridView1.Item(1, 13).Value() = PRM_jusin_data
                            Case 39
                                DataGridView1.Item(1, 14).Value() = PRM_jusin_data
                            Case 44
                                DataGridView1.Item(1, 15).Value() = PRM_jusin_data
                        End Select
                    End If

                Case "Displaying point"
                    If i <> kaisuu Then
                        ' An "OK" reply ends the whole routine at once, skipping the remaining
                        ' replies and the NG/STOP check, with outou as command_jusin left it.
                        If InStr(RendData_chr, "OK") <> 0 Then

                            Exit Sub
                        End If
                        ' PNT_Grid_hyouji fills the Pnt_* fields. Pnt_No, truncated to an integer,
                        ' picks the DataGridView2 row, and columns 1 to 6 receive Pnt_Mode,
                        ' Pnt_iti, Pnt_sokudo, Pnt_kasokudo, Pnt_gensokudo and Pnt_tikara in that
                        ' order.
                        PNT_Grid_hyouji(i, cr, RendData_chr)
                        My.Application.DoEvents()
                        DataGridView2.Item(1, CInt(Int(Pnt_No))).Value() = Pnt_Mode
                        DataGridView2.Item(2, CInt(Int(Pnt_No))).Value() = Pnt_iti
                        DataGridView2.Item(3, CInt(Int(Pnt_No))).Value() = Pnt_sokudo
                        DataGridView2.Item(4, CInt(Int(Pnt_No))).Value() = Pnt_kasokudo
                        DataGridView2.Item(5, CInt(Int(Pnt_No))).Value() = Pnt_gensokudo
                        DataGridView2.Item(6, CInt(Int(Pnt_No))).Value() = Pnt_tikara
                    End If

                Case "Robot No. for check"
                    If i <> kaisuu Then
                        ' As with points, an "OK" reply ends the routine before the reply is
                        ' converted.
                        If InStr(RendData_chr, "OK") <> 0 Then
                            Exit Sub
                        End If
                        ' The whole reply text goes through CInt, so any non-numeric content
                        ' raises an exception here.
                        Check_RoboNo = CInt(RendData_chr)
                    End If
                Case "Obtaining robot No. for display"
                    If i <> kaisuu Then
                        If InStr(RendData_chr, "OK") <> 0 Then
                            Exit Sub
                        End If
                        ' Same rule as the check branch, but the number is stored in INIT_PRM_Menu
                        ' instead.
                        INIT_PRM_Menu = CInt(RendData_chr)
                    End If
                Case "Displaying error history"
                    ' Only the first reply is used, and it replaces the whole NG_Box content.
                    Select Case i
                        Case 1
                            NG_Box.Text = RendData_chr
                    End Select
                Case "Displaying current position"
                    Select Case i
                        Case 1
                            ' The first reply is shown only when it contains none of the status
                            ' words STOP, NG or OK.
                            If InStr(RendData_chr, "STOP") <> 0 Or InStr(RendData_chr, "NG") <> 0 Or InStr(RendData_chr, "OK") <> 0 Then
                                Exit Select
                            End If

                            NOW_POS.Text = RendData_chr
                            Select Case naiyou
                                Case "Displaying teaching position"
                                    Teach_Pos.Text = RendData_chr
                            End Select
                    End Select
                Case "Displaying teaching position"
                    Select Case i
                        Case 1
                            ' Unlike the current-position branch, "OK" is not filtered here, so an
                            ' OK reply would be shown in both boxes.
                            If InStr(RendData_chr, "STOP") <> 0 Or InStr(RendData_chr, "NG") <> 0 Then
                                Exit Select
                            End If
                            NOW_POS.Text = RendData_chr
                            Teach_Pos.Text = RendData_chr
                    End Select
                Case "Teaching movement"
                    Select Case i
                        Case 1
                            ' Int truncates the reply before CInt; text that is not numeric makes
                            ' the conversion throw.
                            H_ORG = CInt(Int(RendData_chr))
                    End Select
                Case "Displaying Ver. information"
                    Select Case i
                        Case 1
                            Ver_Controller = RendData_chr
                            ' The stored version text is cut at the first CR: "ABC" followed by CR
                            ' gives index 4 and keeps Mid(…, 1, 3) = "ABC". Without a CR the whole
                            ' reply is kept.
                            index = InStr(RendData_chr, Chr(&HD))

                            If index <> 0 Then
                                データ.VersionData = Mid(RendData_chr, 1, index - 1)
                            Else
                                データ.VersionData = RendData_chr
                            End If
                    End Select

                Case "Displaying I/O"
                    Select Case i
                        Case 1
                            If InStr(RendData_chr, "STOP") <> 0 Or InStr(RendData_chr, "NG") <> 0 Then
                                Exit Select
                            End If

                            ' Characters 5 to 8 of the first reply drive four output indicators:
                            ' '0' makes it silver, '1' red, any other character orange. Position 9
                            ' gives offset 4, which matches no case.
                            For index = 5 To 9
                                My.Application.DoEvents()
                                ' Mid returns an empty string when the reply is shorter than
                                ' index, so a short reply turns the remaining indicators orange.
                                Select Case Mid(RendData_chr, index, 1)
                                    Case "0"
                                        Select Case index - 5
                                            Case 0
                                                O_STAY1.BackColor = Color.Silver
                                            Case 1
                                                O_STAY0.BackColor = Color.Silver
                                            Case 2
                                                O_BUSY.BackColor = Color.Silver
                                            Case 3
                                                O_READY.BackColor = Color.Silver
                                        End Select
                                    Case "1"
                                        Select Case index - 5
                                            Case 0
                                                O_STAY1.BackColor = Color.Red
                                            Case 1
                                                O_STAY0.BackColor = Color.Red
                                            Case 2
                                                O_BUSY.BackColor = Color.Red
                                            Case 3
                                                O_READY.BackColor = Color.Red
                                        End Select
                                    Case Else
                                        Select Case index - 5
                                            Case 0
                                                O_STAY1.BackColor = Color.Orange
                                            Case 1
                                                O_STAY0.BackColor = Color.Orange
                                            Case 2
                                                O_BUSY.BackColor = Color.Orange
                                            Case 3
                                                O_READY.BackColor = Color.Orange
                                        End Select
                                        My.Application.DoEvents()
                                End Select
                            Next

                        Case 2
                            ' The second reply is also skipped when it contains a colon.
                            If InStr(RendData_chr, "STOP") <> 0 Or InStr(RendData_chr, "NG") <> 0 Or InStr(RendData_chr, ":") <> 0 Then
                                Exit Select
                            End If

                            ' Characters 4 to 7 drive the four input indicators with the same
                            ' colour rule; positions 8 to 12 match no case and change nothing.
                            For index = 4 To 12
                                My.Application.DoEvents()
                                Select Case Mid(RendData_chr, index, 1)
                                    Case "0"
                                        Select Case index - 4
                                            Case 0
                                                II_ORG.BackColor = Color.Silver
                                            Case 1
                                                I_STOP.BackColor = Color.Silver
                                            Case 2
                                                I_GO0.BackColor = Color.Silver
                                            Case 3
                                                I_GO1.BackColor = Color.Silver
                                        End Select
                                    Case "1"
                                        Select Case index - 4
                                            Case 0
                                                II_ORG.BackColor = Color.Red
                                            Case 1
                                                I_STOP.BackColor = Color.Red
                                            Case 2
                                                I_GO0.BackColor = Color.Red
                                            Case 3
                                                I_GO1.BackColor = Color.Red
                                        End Select
                                    Case Else
                                        Select Case index - 4
                                            Case 0
                                                II_ORG.BackColor = Color.Orange
                                            Case 1
                                                I_STOP.BackColor = Color.Orange
                                            Case 2
                                                I_GO0.BackColor = Color.Orange
                                            Case 3
                                                I_GO1.BackColor = Color.Orange
                                        End Select
                                        My.Application.DoEvents()
                                End Select
                            Next
                    End Select
            End Select
            My.Application.DoEvents()
            ' This check runs after the naiyou branch, so the reply has already been parsed or
            ' shown. NG takes precedence over STOP when both appear.
            If InStr(RendData_chr, "NG") <> 0 Then
                tuusin_error = True : tuusin_stop = False
                ' The header written into NG_Box is the text of Clock_Hyouji followed by NG, which
                ' replaces any earlier content; the detail reply is added below.
                NG_Box.Text = Clock_Hyouji.Text & vbCrLf & "NG" & vbCrLf
                NG_Box.Text = Clock_Hyouji.Text & vbCrLf & "NG" & vbCrLf
                RendData_chr = ""
                cr = 0
                ' One more reply is read with the fixed arguments (10, False) to get the detail
                ' that follows the NG reply.
                command_jusin(10, False)
                If outou = False Then
                    Exit Sub
                End If
                ' When the detail starts with CR, starting at index 3 skips CR, LF and the byte
                ' after them.
                If Chr(データ.RendData(0)) = ControlChars.Cr Then
                    index = 3
                Else
                    index = 0
                End If
                For index = index To 25
                    My.Application.DoEvents()
                    'データを連結

                    RendData_chr &= Chr(データ.RendData(index))

                    If RendData_chr = vbCrLf & vbNullChar Then
                        '改行文字をみつけたら、画面表示処理
                        My.Application.DoEvents()
                        RendData_chr = ""
                    Else
                        '改行が２桁めとして届き
                        If データ.RendData(index) = 0 Then
                            '不具合によりこの処理
                            If cr = 0 Then
                                cr = CByte(index)
                            End If
                        End If
                    End If
                Next index
                ' The detail text goes both under the NG header and into the running log.
                NG_Box.Text &= RendData_chr
                ReceiveData.Text &= RendData_chr
                My.Application.DoEvents()
                My.Application.DoEvents()
                ' outou is cleared even though the extra read succeeded, so the caller treats the
                ' exchange as ended by NG.
                outou = False
                Exit Sub
            ElseIf InStr(RendData_chr, "STOP") <> 0 Then
                ' stopが返却されてきたら
                tuusin_error = False : tuusin_stop = True
                ' The STOP path mirrors NG but records tuusin_stop instead of tuusin_error and
                ' writes a STOP header.
                NG_Box.Text = Clock_Hyouji.Text & vbCrLf & "STOP" & vbCrLf
                RendData_chr = ""
                cr = 0
                ' The detail after STOP is read with the same fixed arguments as after NG.
                command_jusin(10, False)
                If outou = False Then
                    Exit Sub
                End If
                If Chr(データ.RendData(0)) = ControlChars.Cr Then
                    index = 3
                Else
                    index = 0
                End If
                For index = index To 25
                    My.Application.DoEvents()
                    'データを連結

                    RendData_chr &= Chr(データ.RendData(index))

                    If RendData_chr = vbCrLf & vbNullChar Then
                        'vbNullChar改行文字をみつけたら、画面表示処理
                        My.Application.DoEvents()
                        RendData_chr = ""
                    Else
                        '改行が２桁めとして届き
                        If データ.RendData(index) = 0 Then
                            '不具合によりこの処理
                            If cr = 0 Then
                                cr = CByte(index)
                            End If
                        End If
                    End If
                Next index
                NG_Box.Text &= RendData_chr
                ReceiveData.Text &= RendData_chr
                My.Application.DoEvents()
                My.Application.DoEvents()
                ' As with NG, clearing outou tells the caller the exchange ended with STOP.
                outou = False
                Exit Sub
            End If


        Next i

    End Sub
    ''' <summary>
    ''' Reads kaisuu replies through command_jusin_debug with fixed arguments (10, False) and only
    ''' appends them to the log. There is no parsing and no NG/STOP handling, and the routine stops
    ''' at the first failed receive.
    ''' </summary>
    Private Sub jusin_kaisuu_hyouji_debug(ByVal kaisuu As Integer)

        Dim i As Integer = 1
        Dim index As Integer
        Dim cr As Byte
        Dim RendData_chr As String

        For i = 1 To kaisuu
            RendData_chr = ""
            cr = 0

            command_jusin_debug(10, False)
            If outou = False Then
                Exit Sub
            End If
            For index = 0 To 25
                My.Application.DoEvents()
                'データを連結
                RendData_chr &= Chr(データ.RendData(index))

                If RendData_chr = vbCrLf & vbNullChar Then
                    'vbNullChar改行文字をみつけたら、画面表示処理
                    My.Application.DoEvents()
                    RendData_chr = ""
                Else
                    '改行が２桁めとして届き
                    If データ.RendData(index) = 0 Then
                        '不具合によりこの処理
                        If cr = 0 Then
                            cr = CByte(index)
                        End If
                    End If
                End If

            Next index
            ReceiveData.Text &= RendData_chr
            My.Application.DoEvents()
            My.Application.DoEvents()
        Next i

    End Sub
    ''' <summary>
    ''' Runs First_syori, then reads exactly eight replies with command_jusin(1, False) and logs
    ''' them. It stops at the first receive that leaves outou false.
    ''' </summary>
    Private Sub jusin_kaisuu_hyoujinashi_Saisyo()
        Call First_syori()

        Dim i, index As Integer
        Dim cr As Byte
        Dim RendData_chr As String

        For i = 1 To 8
            My.Application.DoEvents()
            RendData_chr = ""
            cr = 0
            command_jusin(1, False)
            If outou = False Then
                Exit Sub
            End If
            For index = 0 To 25
                My.Application.DoEvents()
                'データを連結

                RendData_chr &= Chr(データ.RendData(index))

                If RendData_chr = vbCrLf & vbNullChar Then
                    'vbNullChar改行文字をみつけたら、画面表示処理
                    My.Application.DoEvents()
                    RendData_chr = ""
                Else
                    '改行が２桁めとして届き
                    If データ.RendData(index) = 0 Then
                        '不具合によりこの処理
                        If cr = 0 Then
                            cr = CByte(index)
                        End If
                    End If
                End If

            Next index
            ReceiveData.Text &= RendData_chr
            My.Application.DoEvents()
            My.Application.DoEvents()
        Next i

    End Sub
    ''' <summary>
    ''' Sets PRM_jusin_data to the text after the first "=" up to position end_data: "SPD=300" with
    ''' a NUL at index 7 gives index 4 and Mid(s, 5, 3) = "300". Without "=", index is 0 and the
    ''' text from position 1 up to end_data is taken. If end_data is smaller than index, the length
    ''' is negative and Mid throws.
    ''' </summary>
    Private Function PRM_Grid_hyouji(ByVal kaisuu As Integer, ByVal end_data As Byte, ByVal RendData_chr As String) As Byte
        Dim index As Integer
        index = InStr(RendData_chr, "=")
        PRM_jusin_data = Mid(RendData_chr, index + 1, end_data - index)
    End Function
    ''' <summary>
    ''' Splits a point reply into the shared Pnt_* fields. For "P3=D,100,50,20,30", index = 3 gives
    ''' Pnt_No "3" and Pnt_Mode "D". The remainder "100,50,20,30" then gives Pnt_iti "100",
    ''' Pnt_sokudo "50", Pnt_kasokudo "20" and Pnt_gensokudo "30".
    ''' </summary>
    Private Function PNT_Grid_hyouji(ByVal kaisuu As Integer, ByVal end_data As Byte, ByVal RendData_chr As String) As Byte
        Dim index, coma_index As Integer
        Dim RendData_chr_spc_buf As String
        Dim Dec_Data As Integer
        RendData_chr_spc_buf = RendData_chr

        index = InStr(RendData_chr_spc_buf, "=")
        ' Pnt_No is the text between the first character and "="; with "=" in position 1, or
        ' missing, the length is negative and Mid throws.
        Pnt_No = Mid(RendData_chr_spc_buf, 2, index - 2)
        Pnt_Mode = Mid(RendData_chr_spc_buf, index + 1, 1)

        ' Removes everything up to and including the character after the mode letter, which is
        ' index + 2 characters, e.g. the five characters "P3=D," when index is 3.
        RendData_chr_spc_buf = Strings.Right(RendData_chr_spc_buf, Len(RendData_chr_spc_buf) - (index + 2))

        coma_index = InStr(RendData_chr_spc_buf, Chr(&H2C))
        ' Each field is the text before the next comma; the buffer then drops that field and its
        ' comma. A missing comma gives a length of −1, and Left throws.
        Pnt_iti = Strings.Left(RendData_chr_spc_buf, coma_index - 1)

        RendData_chr_spc_buf = Strings.Right(RendData_chr_spc_buf, Len(RendData_chr_spc_buf) - coma_index)
        coma_index = InStr(RendData_chr_spc_buf, Chr(&H2C))
        Pnt_sokudo = Strings.Left(RendData_chr_spc_buf, coma_index - 1)

        RendData_chr_spc_buf = Strings.Right(RendData_chr_spc_buf, Len(RendData_chr_spc_buf) - coma_index)
        coma_index = InStr(RendData_chr_spc_buf, Chr(&H2C))
        Pnt_kasokudo = Strings.Left(RendData_chr_spc_buf, coma_index - 1)

        RendData_chr_spc_buf = Strings.Right(RendData_chr_spc_buf, Len(RendData_chr_spc_buf) - coma_index)

        ' Mode D ends with one field, and mode H has two more fields separated by a comma. Any
        ' other mode leaves Pnt_gensokudo and Pnt_tikara as the previous call set them.
        Select Case Pnt_Mode
            Case "D"
                ' Converting to Integer and back normalises the text, e.g. "030" becomes "30";
                ' text that is not numeric throws.
                Dec_Data = CInt(RendData_chr_spc_buf)
                Pnt_gensokudo = CStr(Dec_Data)

                Pnt_tikara = ""

            Case "H"
                coma_index = InStr(RendData_chr_spc_buf, Chr(&H2C))
                Pnt_gensokudo = Strings.Left(RendData_chr_spc_buf, coma_index - 1)

                RendData_chr_spc_buf = Strings.Right(RendData_chr_spc_buf, Len(RendData_chr_spc_buf) - coma_index)

                Dec_Data = CInt(RendData_chr_spc_buf)
                Pnt_tikara = CStr(Dec_Data)
        End Select


    End Function


    ''' <summary>
    ''' Stops Timer3 before switching, then shows the ContinuousOperation form and hides this one
    ''' instead of closing it.
    ''' </summary>
    Private Sub ContinuousOperationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContinuousOperationToolStripMenuItem.Click

        Timer3.Enabled = False
        My.Application.DoEvents()
        ContinuousOperation.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Handles keys typed in the parameter grid. Only column 1 reacts, and Prm_Grid is updated with
    ''' the current row index as text on every key.
    ''' </summary>
    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress
        Dim x, Y As Integer
        Dim Grid_Data, Mode_Data As String
        Dim Check_Result As Integer

        x = DataGridView1.CurrentCellAddress.X
        Y = DataGridView1.CurrentCellAddress.Y

        Grid_Data = CStr(DataGridView1.Item(x, Y).FormattedValue)
        ' The mode comes from column 1 of the current row; when the current cell is in column 1,
        ' this is the same text as Grid_Data.
        Mode_Data = CStr(DataGridView1.Item(1, Y).FormattedValue)    'Mode
        Prm_Grid = CStr(DataGridView1.CurrentCellAddress.Y)

        Select Case x
            Case 1
                Select Case e.KeyChar
                    ' Backspace clears the whole cell rather than deleting one character.
                    Case Chr(&H8)   'backspace
                        DataGridView1.Item(1, Y).Value() = ""
                    Case Chr(&HD)   'Enter
                        ' Enter validates only when both texts are non-empty, and the cell is
                        ' cleared when Grid1_Check returns 1.
                        If Mode_Data <> "" And Grid_Data <> "" Then
                            Check_Result = Grid1_Check(Mode_Data, x, Grid_Data)
                            If Check_Result = 1 Then
                                DataGridView1.Item(x, Y).Value() = ""
                            End If
                        End If
                End Select
        End Select


    End Sub
    ''' <summary>
    ''' Returns 1 to reject a value for the given mode and column. Mode and column pairs not listed
    ''' fall through and return the Integer default 0.
    ''' </summary>
    Private Function Grid1_Check(ByVal mode As String, ByVal iti As Integer, ByVal Grid_Data As String) As Integer

        Dim Ichi_data As Single
        ' Any conversion failure below jumps to ErrorHandler, which shows a message and rejects
        ' the value.
        On Error GoTo ErrorHandler

        Select Case mode
            ' In modes A and I, column 2 accepts any number, including negatives. Column 3 must be
            ' within 0 to 121, and columns 4 and 5 are always rejected.
            Case "A", "I"
                Select Case iti
                    Case 2
                        'I,Aモードの位置は負の数を含む

                        Ichi_data = CSng(Int(CDbl(Grid_Data)))

                    Case 3
                        'I,Aモードの速度はどちらも正
                        Ichi_data = CSng(Int(CDbl(Grid_Data)))
                        ' The range test uses the untruncated value, so "120.7" passes and "121.5"
                        ' fails. Text such as "abc" makes CDbl throw and lands in ErrorHandler.
                        If (0 > CDbl(Grid_Data)) Or (121 < CDbl(Grid_Data)) Then
                            MsgBox("Out of data range.")
                            Return 1
                        End If

                    Case 4, 5
                        Return 1
                End Select
            ' In modes O and C, columns 2 and 5 are always rejected and column 3 must be within 0
            ' to 121. Column 4 shows the range message outside 0 to 11 and returns 1 in both
            ' cases.
            Case "O", "C"
                Select Case iti
                    Case 2
                        'O,Cモードの位置は固定
                        Return 1
                    Case 3
                        'O,Cモードの速度は正
                        Ichi_data = CSng(Int(CDbl(Grid_Data)))
                        If (0 > CDbl(Grid_Data)) Or (121 < CDbl(Grid_Data)) Then
                            MsgBox("Out of data range.")
                            Return 1
                        End If

                    Case 4
                        'O,Cモードの力は正
                        Ichi_data = CSng(Int(CDbl(Grid_Data)))
                        If (0 > CDbl(Grid_Data)) Or (11 < CDbl(Grid_Data)) Then
                            MsgBox("Out of data range.")
                            Return 1
                        End If

                        Return 1
                    Case 5
                        Return 1
                End Select
            ' In mode U, column 2 accepts any number, column 3 must be within 0 to 121, and
            ' columns 4 and 5 must be within 0 to 11.
            Case "U"
                Select Case iti
                    Case 2
                        Ichi_data = CSng(Int(CDbl(Grid_Data)))

                    Case 3
                        Ichi_data = CSng(Int(CDbl(Grid_Data)))
                        If (0 > CDbl(Grid_Data)) Or (121 < CDbl(Grid_Data)) Then
                            MsgBox("Out of data range.")
                            Return 1
                        End If

                    Case 4, 5
                        Ichi_data = CSng(Int(CDbl(Grid_Data)))
                        If (0 > CDbl(Grid_Data)) Or (11 < CDbl(Grid_Data)) Then
                            MsgBox("Out of data range.")
                            Return 1
                        End If

                End Select

        End Select

        ' Accepted values leave here with the default result 0, before the error handler's code.
        Exit Function
ErrorHandler:           ' エラー処理ルーチン
        ' Reached only through On Error, for example when Grid_Data cannot be converted to a
        ' number.
        MsgBox("Abnormal.", MsgBoxStyle.Critical, "Data")
        Return 1

    End Function
End Class
