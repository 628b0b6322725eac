Public Class ContinuousOperation
    ''' <summary>
    ''' Set True only after command_jusin copies a reply into RendData. The no-reply, error and "NG"
    ''' paths set it False, which makes the click handler leave its loop.
    ''' </summary>
    Dim outou As Boolean
    ''' <summary>
    ''' Serves only as the counter of the 1001-pass DoEvents delays between written bytes; nothing
    ''' uses its value afterwards.
    ''' </summary>
    Dim rouhi As Integer
    ''' <summary>True while a run's loop is going, so a click inside it starts no second run.</summary>
    Dim unten As Boolean

    '起動ボタンをクリック------------------------------------------------------------------
    Private Sub Renzoku_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Renzoku_button.Click
        Dim command_sousin_param As Integer = 1
        Dim sbuff As String = ""

        On Error GoTo Err_Handler

        ' command_sousin writes nothing when SendData(3) is 255, so clearing it makes each command
        ' go out and get its reply read.
        SendData(3) = 0

        ' The typed number is the pause in milliseconds between a reply and the next command; for
        ' example, "500" gives about half a second.
        Timer1.Interval = Int(TextBox1.Text)

        ' A second click re-enters this handler through DoEvents in the running loop. It only
        ' flips the caption and returns, and the first call follows the caption at its next check:
        ' it ends after its current wait, or goes on if Start was clicked again before then.
        If Renzoku_button.Text = "Start operation" Then
            Renzoku_button.Text = "Stop operation"
            My.Application.DoEvents()
        Else
            Renzoku_button.Text = "Start operation"
            My.Application.DoEvents()
        End If

        If unten Then Exit Sub
        unten = True
        Do While Not Renzoku_button.Text = "Start operation"
            RepliedData.Text = ""

            ' Toggles between the two points: 1 sends "@MOVP 1" and moves to 2, and 2 sends "@MOVP
            ' 0" and returns to 1, so every run starts with "@MOVP 1".
            Select Case command_sousin_param

                Case 1
                    command_sousin_param += 1
                    sbuff = "@MOVP 1"

                Case 2
                    command_sousin_param = 1
                    sbuff = "@MOVP 0"
            End Select

            Call command_sousin(sbuff)
            Call jusin_kaisuu_hyouji(1)

            ' When outou is False, the failing path has already reset the caption, so the run
            ' stops here and skips the pause.
            If outou = False Then
                My.Application.DoEvents()
                unten = False
                Exit Sub
            Else
                My.Application.DoEvents()
            End If

            ' Timer1_Tick turns the timer off after one interval, which ends the spin; a Stop
            ' click during the wait takes effect at the loop test that follows.
            Timer1.Enabled = True
            Do While Timer1.Enabled = True
                My.Application.DoEvents()
            Loop
        Loop
        unten = False

        Exit Sub
Err_Handler:
        MsgBox("Error.", vbCritical, "Error")
    End Sub

    'サブルーチン（コマンドを送信）-----------------------------------------------------------
    Private Sub command_sousin(ByVal command As String)
        ' SendData(4) holds the length n, SendData(5) to SendData(n+4) hold the character codes,
        ' two 64 bytes follow, and indices 0 to n+6 are written. For "@MOVP 1" (n = 7), bytes 5–11
        ' hold the text, 12 and 13 hold the terminators, and 14 bytes go out. SendData ends at
        ' index 50, so a command longer than 44 characters runs past it and reaches Err_Handler.
        Dim command_sousin_kaisuu As Integer
        Dim sousin_total As Integer
        Dim command_moji_seisu As Integer

        On Error GoTo Err_Handler

        sousin_total = COMSelect.SerialPort1.BytesToRead()   'バッファに残っている文字列数


        '送信コマンドの文字数を取得
        command_moji_seisu = Len(command)

        '送信データのヘッダを取得
        SendData(4) = command_moji_seisu

        '送信データのコマンドを取得
        For command_sousin_kaisuu = 1 To command_moji_seisu
            SendData(command_sousin_kaisuu + 4) = Asc(Mid(command, command_sousin_kaisuu, 1))
        Next

        SendData(command_sousin_kaisuu + 4) = 64    '@
        SendData(command_sousin_kaisuu + 5) = 64  '@

        sousin_total = command_sousin_kaisuu + 5

        '送信
        If SendData(3) <> 255 Then     '%FFは一斉送信先。一斉送信なら送信直後に応答を返さない
            For command_sousin_kaisuu = 0 To sousin_total
                COMSelect.SerialPort1.Write(SendData, command_sousin_kaisuu, 1)
                My.Application.DoEvents()

                ' The pacing is a count of DoEvents calls, so its length depends on machine speed
                ' and pending messages.
                For rouhi = 0 To 1000
                    My.Application.DoEvents()
                Next
            Next
        End If

        Exit Sub
Err_Handler:
        MsgBox("Error.", vbCritical, "Error")
    End Sub


    '応答受信サブルーチン-------------------------------------------------------------------------------------
    'パラメータ：応答回数（応答終端が受信できたか否か確認するために必要な応答の送信回数（１回の応答は８文字）
    Private Sub jusin_kaisuu_hyouji(ByVal kaisuu As Integer)

        ' Reads kaisuu replies, each through command_jusin with up to 256 polls and a message on
        ' silence, and appends the first 26 bytes of RendData to RepliedData. The click handler
        ' clears RepliedData before each command, so the "NG" and "STOP" checks below see only
        ' this command's replies.
        Dim jusin_kaisuu_param As Integer
        Dim jusin As Integer

        Dim moji As String
        Dim sbuff_start As Byte

        For jusin_kaisuu_param = 1 To kaisuu
            moji = ""
            sbuff_start = 0

            command_jusin(255, True)                                                        '応答受信（エラー系の応答（"NG",”STOP)では解析をせず専用のコマンドxを送信して応答を受信し、下の処理で解析する。

            If outou = False Then Exit Sub                                                  '正常に受信されていなかったら、この受信処理を終わり、起動ボタンクリックの処理へ戻る


            For jusin = 0 To 25
                ' Zero bytes are appended as Chr(0) as well; RendData is cleared before each read,
                ' so the positions past a short reply contribute zeros.
                moji = moji + Chr(RendData(jusin))
                If RendData(jusin) = 0 Then
                    If sbuff_start = 0 Then sbuff_start = jusin
                End If
            Next

            RepliedData.Text = RepliedData.Text + moji                                      '受信した結果をRepliedDataに表示

            My.Application.DoEvents()
            My.Application.DoEvents()
        Next

        If InStr(RepliedData.Text, "NG") <> 0 Then
            moji = ""
            sbuff_start = 0

            ' Reads one more reply with up to 11 polls and no message on silence. It then shows
            ' the message and resets outou and the caption, so the run ends.
            command_jusin(10, False)                                                        '応答受信（エラー系の応答（"NG",”STOP)では解析をせず専用のコマンドxを送信して応答を受信し、下の処理で解析する。

            If outou = False Then Exit Sub                                                  '正常に受信されていなかったら、この受信処理を終わり、起動ボタンクリックの処理へ戻る


            For jusin = 0 To 25
                moji = moji + Chr(RendData(jusin))
                If RendData(jusin) = 0 Then
                    If sbuff_start = 0 Then sbuff_start = jusin
                End If
            Next

            RepliedData.Text = RepliedData.Text + moji                                      '受信した結果をRepliedDataに表示

            My.Application.DoEvents()
            My.Application.DoEvents()

            MsgBox("Not good, and terminates communication.", vbCritical, "Receive")

            outou = False

            Renzoku_button.Text = "Start operation"
        Else
            If InStr(RepliedData.Text, "STOP") <> 0 Then
                moji = ""
                sbuff_start = 0

                ' A "STOP" reply gets the same extra read, but when that read succeeds outou stays
                ' True and the run goes on after the pause.
                command_jusin(10, False)                                                        '応答受信（エラー系の応答（"NG",”STOP)では解析をせず専用のコマンドxを送信して応答を受信し、下の処理で解析する。

                If outou = False Then Exit Sub                                                  '正常に受信されていなかったら、この受信処理を終わり、起動ボタンクリックの処理へ戻る


                For jusin = 0 To 25
                    moji = moji + Chr(RendData(jusin))
                    If RendData(jusin) = 0 Then
                        If sbuff_start = 0 Then sbuff_start = jusin
                    End If
                Next

                RepliedData.Text = RepliedData.Text + moji                                      '受信した結果をRepliedDataに表示

                My.Application.DoEvents()
                My.Application.DoEvents()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Makes tuusin_kaisuu + 1 polls (256 for 255, 11 for 10). Each poll waits one Main_Form.Timer1
    ''' cycle, writes SendData(0) to SendData(7) as a one-byte "#" frame, waits another cycle, and
    ''' stops at the first poll that finds bytes waiting. It overwrites SendData(4) to SendData(7),
    ''' so command_sousin must rebuild its whole frame before every send.
    ''' </summary>
    Private Sub command_jusin(ByVal tuusin_kaisuu As Byte, ByVal hensinmati As Boolean)
        Dim jushin_total As Integer                                                         'jushin_totalは応答文字数
        Dim jusin As Integer
        Dim tuusinn As Integer                                                              '通信回数カウンタ

        On Error GoTo Err_Handler

        For tuusinn = 0 To tuusin_kaisuu
            Main_Form.Timer1.Enabled = True                                                 '1ms　タイマ割り込みから処理を開始（タイマ内でEnable:=Falseと書いてタイマを無効化する）

            SendData(4) = 1
            SendData(5) = 35        '# 単に追加 (RCSコマンドが＠だとIBM社内装置の多種のコマンドが@だらけになるため-----

            SendData(6) = 64
            SendData(7) = 64

            '単に@を追加
            While Main_Form.Timer1.Enabled = True
                My.Application.DoEvents()
            End While

            For jusin = 0 To 7
                COMSelect.SerialPort1.Write(SendData, jusin, 1)
                My.Application.DoEvents()

                For rouhi = 0 To 1000
                    My.Application.DoEvents()
                Next

            Next

            Main_Form.Timer1.Enabled = True                                                 '1ms　タイマ割り込みから処理を開始（タイマ内でEnable:=Falseと書いてタイマを無効化する）

            '割り込み処理完了まで待ち
            While Main_Form.Timer1.Enabled = True
                My.Application.DoEvents()
            End While

            '--------------　ここから解析を開始  ここまでヘッダとして２バイト受信していることになる　----------------
            jushin_total = COMSelect.SerialPort1.BytesToRead                                'jushin_totalにバッファに残っている文字数をセット

            If jushin_total <> 0 Then Exit For
        Next

        ' hensinmati only decides whether the message appears; outou and the caption are reset in
        ' both cases.
        If jushin_total = 0 Then                                                            '通信回数カウンタ終端時に受信文字無し

            If hensinmati = True Then MsgBox("No reply, and terminates operation.", vbCritical, "Receive")

            outou = False                                                                   '正常応答未受信の印

            Renzoku_button.Text = "Start operation"


            Exit Sub
        End If

        ' Bytes are stored from index 0, over a cleared buffer, so a shorter reply shows no bytes of an
        ' older one. More than 256 waiting bytes overrun RendData and go to Err_Handler.
        Array.Clear(RendData, 0, RendData.Length)
        ' The count is taken once, so bytes that arrive after BytesToRead was read stay in the
        ' port buffer and are counted by the next poll.
        For jusin = 0 To jushin_total - 1
            COMSelect.SerialPort1.Read(RendData, jusin, 1)                                          '応答文字列を順次受信
        Next

        outou = True                                                                        '正常応答受信の印
        Exit Sub
Err_Handler:
        MsgBox("Error.", vbCritical, "Error")

        outou = False
        Renzoku_button.Text = "Start operation"
    End Sub

    '元の画面に戻る
    Private Sub ReturnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnToolStripMenuItem.Click
        ' Passes C_Busy_Get to Main_Form through Button_Command and starts its Timer3. Resetting
        ' the caption lets a running loop end after its current wait. The form is only hidden, so
        ' its fields and controls keep their state.
        Button_Command = C_Busy_Get
        Main_Form.Timer3.Enabled = True
        My.Application.DoEvents()


        Renzoku_button.Text = "Start operation"
        Main_Form.Show()
        Me.Hide()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Turning itself off makes Timer1 fire once per enable, which is what the click handler's
        ' wait loop spins on.
        Timer1.Enabled = False
    End Sub

    '終了時にマルチタスキング中のプログラムをすべて終了する
    Private Sub ContinuousOperation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' End stops the whole process at once, so closing this form quits the application,
        ' Main_Form included.
        My.Application.DoEvents()

        End
    End Sub

    ''' <summary>
    ''' Lets digits, backspace (&amp;H8) and &amp;H7F pass; any other key is marked Handled and is
    ''' not added. KeyPress fires before the character goes in, so the checks below see the old
    ''' text: typing "0" into an empty box leaves "0", and the next key press turns it into "1"
    ''' first.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Dim c As Char

        c = e.KeyChar
        If ("0" <= c AndAlso c <= "9") Then
            My.Application.DoEvents()
        Else
            Select Case c
                Case Chr(&H8), Chr(&H7F)
                    My.Application.DoEvents()
                Case Else
                    e.Handled = True
            End Select
        End If

        '入力されていないとき
        If TextBox1.Text = "" And Not ("0" <= c AndAlso c <= "9") Then
            MsgBox("Blank is not allowed.", vbCritical, "Timer")
            TextBox1.Text = 1
            '先頭が0の時
        ElseIf TextBox1.Text = "0" Then
            TextBox1.Text = 1
        End If
    End Sub


End Class
