Imports System.Diagnostics
Imports System.Globalization
Imports System.IO

''' <summary>
''' Stand-in for the actuator controller (not part of the program): a plain device that these
''' machines lack, played on standard input and output, which socat joins to a pseudo-terminal
''' linked as COM1. It reads the frames the program writes (FF FF FF, address, length, text, '@'
''' '@'); a command queues its replies, and each poll (the text "#") gets the next ready reply as
''' text, CR LF and NUL bytes to 26 bytes. It keeps the parameters, points, position and error
''' history, and answers from them. Its address is 0; frames to other addresses are ignored.
''' Arguments: the firmware version it reports (2.10 unless given) and the model it holds (100).
''' </summary>
Module Controller

    Const Address As Byte = 0
    ReadOnly Models As Integer() = {100, 101, 110, 111, 120, 121}
    ReadOnly MaxSpeeds As Integer() = {300, 400, 500, 600, 600, 700}
    ReadOnly Strokes As Double() = {10, 20, 20, 30, 32, 48}
    ReadOnly ParameterNumbers As Integer() = {0, 1, 2, 3, 5, 6, 21, 30, 31, 32, 33, 34, 37, 38, 39, 44}

    ReadOnly Parameters As New Dictionary(Of Integer, Integer)
    ReadOnly Points(1)() As String
    ReadOnly Errors As New List(Of String)
    ReadOnly Replies As New Queue(Of String)
    ReadOnly Clock As Stopwatch = Stopwatch.StartNew()
    Dim Version As String = "2.10"
    Dim Position As Double
    Dim Homed As Boolean

    ' The move under way: from, to, start and length in seconds; its reply is held back until it ends.
    Dim Moving As Boolean
    Dim MoveFrom, MoveTo, MoveStart, MoveTime As Double

    Sub Main(args As String())
        If args.Length > 0 Then Version = args(0)
        ResetParameters(If(args.Length > 1, CInt(args(1)), 100))
        ResetPoints()
        Dim input = Console.OpenStandardInput()
        Dim output = Console.OpenStandardOutput()
        Dim frame As New List(Of Byte)
        Do
            Dim b = input.ReadByte()
            If b < 0 Then Exit Do
            frame.Add(CByte(b))
            Do While frame.Count > 0
                ' A frame has gone wrong when one of its first three bytes is not FF, its length is
                ' over 44 or it does not end in '@' '@': drop its first byte only, and look for the
                ' three header bytes again in the bytes still held.
                Dim wrong = frame.Count >= 5 AndAlso frame(4) > 44
                For i = 0 To Math.Min(frame.Count, 3) - 1
                    If frame(i) <> &HFF Then wrong = True
                Next
                If Not wrong AndAlso (frame.Count < 5 OrElse frame.Count < 7 + frame(4)) Then Exit Do
                If wrong OrElse frame(5 + frame(4)) <> 64 OrElse frame(6 + frame(4)) <> 64 Then frame.RemoveAt(0) : Continue Do
                Dim length = frame(4)
                Dim text = System.Text.Encoding.ASCII.GetString(frame.ToArray(), 5, length)
                Dim target = frame(3)
                frame.RemoveRange(0, 7 + length)
                If target <> Address AndAlso target <> 255 Then Continue Do
                If text = "#" Then
                    If target = Address Then Answer(output)
                Else
                    Execute(text)
                    If target = 255 Then Replies.Clear()
                End If
            Loop
        Loop
    End Sub

    Function Now() As Double
        Return Clock.Elapsed.TotalSeconds
    End Function

    Sub Answer(output As Stream)
        If Moving Then
            If Now() < MoveStart + MoveTime Then Return
            Moving = False
            Position = MoveTo
        End If
        If Replies.Count = 0 Then Return
        Dim reply = System.Text.Encoding.ASCII.GetBytes(Replies.Dequeue() & vbCrLf)
        Dim padded(Math.Max(reply.Length, 26) - 1) As Byte
        reply.CopyTo(padded, 0)
        output.Write(padded, 0, padded.Length)
        output.Flush()
    End Sub

    Sub Reply(ParamArray lines As String())
        For Each line In lines
            Replies.Enqueue(line)
        Next
    End Sub

    Sub Fail(reason As String)
        Errors.Add(reason)
        Reply("NG", reason)
    End Sub

    Function Number(text As String, ByRef value As Double) As Boolean
        Return Double.TryParse(text.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, value)
    End Function

    Function Whole(text As String, ByRef value As Integer) As Boolean
        Return Integer.TryParse(text.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, value)
    End Function

    Function Shown(value As Double) As String
        Return value.ToString("0.0", CultureInfo.InvariantCulture)
    End Function

    Function Model() As Integer
        Return Array.IndexOf(Models, Parameters(0))
    End Function

    Sub ResetParameters(robot As Integer)
        Dim index = Array.IndexOf(Models, robot)
        Dim values = {robot, 1, 0, 0, 0, 0, 10, MaxSpeeds(index), If(index < 2, 10000, 20000), 10, 10, 10, 50, 300, 300, 60}
        For i = 0 To ParameterNumbers.Length - 1
            Parameters(ParameterNumbers(i)) = values(i)
        Next
    End Sub

    Sub ResetPoints()
        Points(0) = {"D", "0.0", "30", "30", "30"}
        Points(1) = {"D", Shown(Strokes(Model())), "30", "30", "30"}
    End Sub

    ''' <summary>Starts a move; speed in mm/s. Each move also takes a fixed 2 s to settle.</summary>
    Sub Move(target As Double, speed As Double)
        Moving = True
        MoveFrom = Position
        MoveTo = target
        MoveStart = Now()
        MoveTime = 2 + Math.Abs(target - Position) / Math.Max(speed, 1)
        Reply("OK")
    End Sub

    Function PositionNow() As Double
        If Not Moving Then Return Position
        Dim part = Math.Min(1, (Now() - MoveStart) / MoveTime)
        Return MoveFrom + (MoveTo - MoveFrom) * part
    End Function

    Sub Execute(command As String)
        Dim space = command.IndexOf(" "c)
        Dim name = command.Trim()
        Dim data = ""
        If space > 0 Then name = command.Substring(0, space) : data = command.Substring(space + 1)
        ' "@RPRM0" is sent without the space.
        If name.StartsWith("@RPRM") AndAlso name.Length > 5 Then data = name.Substring(5) : name = "@RPRM"
        Dim fields = data.Split(","c)
        Dim n As Integer, value As Double
        Select Case name
            Case "@?Ver"
                Reply(Version, "OK")
            Case "@?POS"
                Reply(Shown(PositionNow()), "OK")
            Case "@?ORG"
                Reply(If(Homed, "1", "0"), "OK")
            Case "@RDIO"
                Dim at = PositionNow()
                Reply("OUT " & Bit(Not Moving AndAlso at = Point(1)) & Bit(Not Moving AndAlso at = Point(0)) & Bit(Moving) & Bit(Not Moving),
                      "IN 0000", "OK")
            Case "@RPRM"
                If Not Whole(data, n) Then Fail("E02 DATA") : Return
                If Not Parameters.ContainsKey(n) Then Fail("E03 NUMBER") : Return
                Reply(CStr(Parameters(n)), "OK")
            Case "@WPRM"
                Dim v As Integer
                If fields.Length <> 2 OrElse Not Whole(fields(0), n) OrElse Not Whole(fields(1), v) Then Fail("E02 DATA") : Return
                If Not Parameters.ContainsKey(n) OrElse n = 0 Then Fail("E03 NUMBER") : Return
                Parameters(n) = v
                Reply("OK")
            Case "@RPNT"
                If Not Whole(data, n) Then Fail("E02 DATA") : Return
                If n < 0 OrElse n > 1 Then Fail("E03 NUMBER") : Return
                Dim p = Points(n)
                Reply("P" & n & "=" & p(0) & " " & String.Join(",", p, 1, p.Length - 1), "OK")
            Case "@WPNT"
                If Not Whole(fields(0), n) Then Fail("E02 DATA") : Return
                If n < 0 OrElse n > 1 Then Fail("E03 NUMBER") : Return
                Dim mode = If(fields.Length > 1, fields(1).Trim(), "")
                Dim count = If(mode = "H", 7, 6)
                If (mode <> "D" AndAlso mode <> "H") OrElse fields.Length <> count OrElse Not Number(fields(2), value) Then Fail("E02 DATA") : Return
                Dim p As New List(Of String) From {mode, Shown(value)}
                For i = 3 To count - 1
                    Dim w As Integer
                    If Not Whole(fields(i), w) Then Fail("E02 DATA") : Return
                    p.Add(CStr(w))
                Next
                Points(n) = p.ToArray()
                Reply("OK")
            Case "@IPRM"
                If Not Whole(data, n) OrElse Array.IndexOf(Models, n) < 0 Then Fail("E02 DATA") : Return
                ResetParameters(n)
                Reply("OK")
            Case "@IPNT"
                ResetPoints()
                Reply("OK")
            Case "@RERR"
                Reply(If(Errors.Count = 0, "NO ERROR", Errors(Errors.Count - 1)), "OK")
            Case "@IERR"
                Errors.Clear()
                Reply("OK")
            Case "@ORG"
                Homed = True
                Move(0.1 * Parameters(6), Parameters(32))
            Case "@MOVP"
                If Not Whole(data, n) Then Fail("E02 DATA") : Return
                If n < 0 OrElse n > 1 Then Fail("E03 NUMBER") : Return
                Move(Point(n), Parameters(30) * Double.Parse(Points(n)(2), CultureInfo.InvariantCulture) / 100)
            Case "@X+", "@X-"
                Dim stepSize = 0.1 * Parameters(21) * If(name = "@X+", 1, -1)
                Position = Math.Max(0, Math.Min(Strokes(Model()), Position + stepSize))
                Reply("OK")
            Case "@STOP"
                If Moving Then
                    Position = PositionNow()
                    Moving = False
                    Replies.Clear()
                    Reply("STOP", "BY COMMAND")
                Else
                    Reply("OK")
                End If
            Case Else
                Fail("E01 COMMAND")
        End Select
    End Sub

    Function Point(n As Integer) As Double
        Return Double.Parse(Points(n)(1), CultureInfo.InvariantCulture)
    End Function

    Function Bit(value As Boolean) As String
        Return If(value, "1", "0")
    End Function
End Module
