''' <summary>
''' Fills the two settings grids on Main_Form with defaults for one actuator: DataGridView1 gets one
''' row per parameter, and DataGridView2 gets the first two point-table rows.
''' Parameter_Grid_First_Input must first run with Robo_No 0, the only case that adds the sixteen
''' rows. Later calls with 100, 101, 110, 111, 120 or 121 overwrite cells in those rows by index.
''' The enums below name those indices: PRMList gives the row order, PRMItem the columns, and PRMNo
''' the numbers written in column 0. Both routines jump to their end label on any runtime error,
''' leaving the grid partly filled.
''' </summary>
Module 初期化
    ''' <summary>
    ''' syokika copies every default into the present-value column, and saisyo True puts the
    ''' actuator number into row 0. Example: Robo_No 110 with syokika True gives row 7 the present
    ''' value 500 and row 8 the present value 20000.
    ''' </summary>
    Public Sub Parameter_Grid_First_Input(Robo_No As Integer, syokika As Boolean, saisyo As Boolean)
        On Error GoTo L0
        'パラメータテーブル設定
        Dim j, k, Data_No As Integer

        ' Each array follows PRMItem column order, and the rows follow PRMList order, so row 4
        ' carries parameter number 5 and row 6 carries 21.
        Select Case Robo_No
            Case 0
                '==0番目==
                Main_Form.DataGridView1.Rows.Add(New String() {0, 100, "100 - 121", "", 100, "Actuator type"})        'アクチュエータNo.
                '==1番目==
                Main_Form.DataGridView1.Rows.Add(New String() {1, 1, "0: English   1: Japanese", "", 1, "Switching English and Japanese"})
                '==2番目==
                Main_Form.DataGridView1.Rows.Add(New String() {2, 0, "0: ORG input   1: Auto.", "", 0, "Setting origin return type"})
                '==3番目==
                Main_Form.DataGridView1.Rows.Add(New String() {3, 0, "0:STOP  1:Sensor", "", 0, "Switching STOP / Origin sensor"})
                '==4番目==
                Main_Form.DataGridView1.Rows.Add(New String() {5, 2, "0: Retract side, 1: P0, 2: P1", "", 0, "Origin return position"})
                '==5番目==
                Main_Form.DataGridView1.Rows.Add(New String() {6, 0, "-50 - 50", "(*0.1mm)", 0, "Origin shift value"})
                '==6番目==
                Main_Form.DataGridView1.Rows.Add(New String() {21, 10, "1 - 100", "(*0.1mm)", 10, "Unit of teaching movement"})
                '==7番目==
                Main_Form.DataGridView1.Rows.Add(New String() {30, 300, "1 - 300", "(mm/s)", 300, "Max speed"})
                '==8番目==
                Main_Form.DataGridView1.Rows.Add(New String() {31, 10000, "1 - 20000", "(mm/s^2)", 10000, "Max acceleration"})
                '==9番目==
                Main_Form.DataGridView1.Rows.Add(New String() {32, 10, "1 - 100", "(mm/s)", 10, "Origin return speed"})
                '==10番目==
                Main_Form.DataGridView1.Rows.Add(New String() {33, 10, "1 - 100", "(mm/s)", 10, "Origin shift speed"})
                '==11番目==
                Main_Form.DataGridView1.Rows.Add(New String() {34, 10, "1 - 100", "(mm/s)", 10, "Teaching movement speed"})
                '==12番目==
                Main_Form.DataGridView1.Rows.Add(New String() {37, 50, "1 - 300", "(mm/s)", 50, "H-Mode pressing switching speed"})
                '==13番目==
                Main_Form.DataGridView1.Rows.Add(New String() {38, 300, "1 - 300", "(mm/s)", 300, "H-Mode pressing speed"})    'H Mode Pressing Speed(mm/s)
                '==14番目==
                Main_Form.DataGridView1.Rows.Add(New String() {39, 300, "1 - 300", "(mm/s)", 300, "H-Mode returning speed"})
                '==15番目==
                Main_Form.DataGridView1.Rows.Add(New String() {44, 60, "1 - 100", "(%)", 60, "Stopping current ratio"})
        End Select
        ' Column 4 of row 0 always receives Robo_No, so a call with 0 leaves 0 there instead of
        ' the 100 from the array.
        Main_Form.DataGridView1.Item(4, 0).Value = Robo_No
        ' Each known actuator sets the origin shift range (row 5), max speed range and default
        ' (row 7), max acceleration default (row 8) and the range of row 12; any other number
        ' keeps the earlier values.
        Select Case Robo_No
            Case 100
                'シャフト径16
                Main_Form.DataGridView1.Item(2, 5).Value = "-50 - 50"       '原点移動量（step）
                Main_Form.DataGridView1.Item(2, 7).Value = "1 - 300"       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 7).Value = 300       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 8).Value = 10000       '最大ACC（step）
                Main_Form.DataGridView1.Item(2, 12).Value = "1 - 300"       '押し当て速度（step）
            Case 101
                'シャフト径20
                Main_Form.DataGridView1.Item(2, 5).Value = "-100 - 100"       '原点移動量（step）
                Main_Form.DataGridView1.Item(2, 7).Value = "1 - 400"       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 7).Value = 400       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 8).Value = 10000       '最大ACC（step）
                Main_Form.DataGridView1.Item(2, 12).Value = "1 - 400"       '押し当て速度（step）
            Case 110
                'シャフト径25
                Main_Form.DataGridView1.Item(2, 5).Value = "-100 - 100"       '原点移動量（step）
                Main_Form.DataGridView1.Item(2, 7).Value = "1 - 500"       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 7).Value = 500       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 8).Value = 20000       '最大ACC（step）
                Main_Form.DataGridView1.Item(2, 12).Value = "1 - 500"       '押し当て速度（step）
            Case 111
                'シャフト径32
                Main_Form.DataGridView1.Item(2, 5).Value = "-150 - 150"       '原点移動量（step）
                Main_Form.DataGridView1.Item(2, 7).Value = "1 - 600"       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 7).Value = 600       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 8).Value = 20000       '最大ACC（step）
                Main_Form.DataGridView1.Item(2, 12).Value = "1 - 600"       '押し当て速度（step）
            Case 120
                'シャフト径40
                Main_Form.DataGridView1.Item(2, 5).Value = "-160 - 160"       '原点移動量（step）
                Main_Form.DataGridView1.Item(2, 7).Value = "1 - 600"       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 7).Value = 600       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 8).Value = 20000       '最大ACC（step）
                Main_Form.DataGridView1.Item(2, 12).Value = "1 - 600"       '押し当て速度（step）
            Case 121
                'シャフト径50
                Main_Form.DataGridView1.Item(2, 5).Value = "-240 - 240"       '原点移動量（step）
                Main_Form.DataGridView1.Item(2, 7).Value = "1 - 700"       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 7).Value = 700       '最大速度（step）
                Main_Form.DataGridView1.Item(4, 8).Value = 20000       '最大ACC（step）
                Main_Form.DataGridView1.Item(2, 12).Value = "1 - 700"       '押し当て速度（step）
        End Select

        ' Only the six known numbers become row 0's present value; 0 or an unknown number leaves
        ' it unchanged.
        If saisyo = True Then
            Select Case Robo_No
                Case 100, 101, 110, 111, 120, 121
                    Main_Form.DataGridView1.Item(1, 0).Value = Main_Form.DataGridView1.Item(4, 0).Value       'アクチュエータNo
            End Select
        End If
        ' Row 0 is excluded here. This runs before the saisyo False branch, so a match there still
        ' masks rows 3, 5 and 10 afterwards.
        If syokika = True Then
            For Data_No = 1 To 15
                '全項目を初期化する
                Main_Form.DataGridView1.Item(1, Data_No).Value = Main_Form.DataGridView1.Item(4, Data_No).Value       '初期化
            Next Data_No
        End If

        ' Rows 3, 5 and 10 (parameters 3, 6 and 33) are masked if データ.VersionData equals any of
        ' entries 0 to 50 of データ.StopSwitchFunction_And_OriginShift, and rebuilt otherwise.
        If saisyo = False Then

            '----------------
            'ストップ/原点センサー切換（原点移動量入力可否）項目が２（リニア）のとき
            'ジョグ送り量を入力不可にできるかどうか・・・
            For j = 0 To 50
                '全テキストデータに対して
                If データ.VersionData = データ.StopSwitchFunction_And_OriginShift(j) Then
                    'テキストデータのDate_Noと一致する、データを見つけたら
                    For k = 1 To 5
                        'データの属性数（マクロデータ以降）分ループ
                        Main_Form.DataGridView1.Item(k, 3).Value = "**"                         '全部 * を入れる
                        Main_Form.DataGridView1.Item(k, 5).Value = "**"                         '全部 * を入れる
                        Main_Form.DataGridView1.Item(k, 10).Value = "**"                         '全部 * を入れる
                    Next k
                    ' Leaving on the first match skips the rebuild below, so columns 1 to 5 of the
                    ' three rows hold "**" while column 0 keeps its number.
                    Exit Sub
                End If

            Next j
            '----------------
            'ストップ切換項目を０、原点移動量に０を入れる
            Main_Form.DataGridView1.Item(2, 3).Value = "0:STOP  1:Sensor"     'ストップ切換項目
            ' No match: text, unit, default and description of rows 3, 5 and 10 are written again,
            ' because an earlier call may have left "**"; column 1 is not touched here.
            Main_Form.DataGridView1.Item(3, 3).Value = ""     '単位
            Main_Form.DataGridView1.Item(4, 3).Value = 0     '初期化
            Main_Form.DataGridView1.Item(5, 3).Value = "Switching STOP / Origin sensor"     '属性
            ' These ranges match the half-widths in OriginShiftVolume_InputRange; an unknown
            ' number keeps row 5's previous range text.
            Select Case Robo_No
                Case 100
                    Main_Form.DataGridView1.Item(2, 5).Value = "-50 - 50"       '原点移動量（step）
                Case 101
                    Main_Form.DataGridView1.Item(2, 5).Value = "-100 - 100"       '原点移動量（step）
                Case 110
                    Main_Form.DataGridView1.Item(2, 5).Value = "-100 - 100"       '原点移動量（step）
                Case 111
                    Main_Form.DataGridView1.Item(2, 5).Value = "-150 - 150"       '原点移動量（step）
                Case 120
                    Main_Form.DataGridView1.Item(2, 5).Value = "-160 - 160"       '原点移動量（step）
                Case 121
                    Main_Form.DataGridView1.Item(2, 5).Value = "-240 - 240"       '原点移動量（step）
            End Select
            Main_Form.DataGridView1.Item(3, 5).Value = "(*0.1mm)"     '単位
            Main_Form.DataGridView1.Item(4, 5).Value = 0     '初期化
            Main_Form.DataGridView1.Item(5, 5).Value = "Origin shift value"     '属性
            Main_Form.DataGridView1.Item(2, 10).Value = "1 - 100"       '原点移動速度（step）
            Main_Form.DataGridView1.Item(3, 10).Value = "(mm/s)"     '単位
            Main_Form.DataGridView1.Item(4, 10).Value = 10     '初期化
            Main_Form.DataGridView1.Item(5, 10).Value = "Origin shift speed"     '属性
        End If

L0:

    End Sub
    ''' <summary>
    ''' Writes into existing rows P0 and P1 of DataGridView2 in PNTItem column order; no rows are
    ''' added, so a missing row jumps straight to L0.
    ''' </summary>
    Public Sub Point_Grid_First_Input(Robo_No As Integer)
        On Error GoTo L0
        'ポイントテーブル設定
        '==0番目==
        Main_Form.DataGridView2.Item(1, 0).Value = "D"
        ' P0 starts at position 0.0, with speed, acceleration and deceleration 30 and an empty
        ' power cell.
        Main_Form.DataGridView2.Item(2, 0).Value = "0.0"        '初期化
        Main_Form.DataGridView2.Item(3, 0).Value = "30"        '初期化
        Main_Form.DataGridView2.Item(4, 0).Value = "30"        '初期化
        Main_Form.DataGridView2.Item(5, 0).Value = "30"        '初期化
        Main_Form.DataGridView2.Item(6, 0).Value = ""

        '==1番目==
        '標準ストロークは以下の「ロングストローク」（H-Modeを標準設定）
        Main_Form.DataGridView2.Item(1, 1).Value = "D"
        Main_Form.DataGridView2.Item(3, 1).Value = "30"        '初期化
        Main_Form.DataGridView2.Item(4, 1).Value = "30"        '初期化
        Main_Form.DataGridView2.Item(5, 1).Value = "30"        '初期化
        Main_Form.DataGridView2.Item(6, 1).Value = ""
        ' P1's position depends on the actuator; for example, 111 gives "30.0". An unknown number
        ' leaves the position cell as it was, while the other P1 cells are still reset.
        Select Case Robo_No
            Case 100 'シャフト径16
                Main_Form.DataGridView2.Item(2, 1).Value = "10.0"
            Case 101 'シャフト径20
                Main_Form.DataGridView2.Item(2, 1).Value = "20.0"
            Case 110 'シャフト径25
                Main_Form.DataGridView2.Item(2, 1).Value = "20.0"
            Case 111 'シャフト径32
                Main_Form.DataGridView2.Item(2, 1).Value = "30.0"
            Case 120 'シャフト径40
                Main_Form.DataGridView2.Item(2, 1).Value = "32.0"
            Case 121 'シャフト径50
                Main_Form.DataGridView2.Item(2, 1).Value = "48.0"
        End Select

L0:

    End Sub

End Module


''' <summary>
''' Parameter numbers shown in column 0 of DataGridView1; they have gaps, such as 4 and 7 to 20, so
''' they are not row indices.
''' </summary>
Friend Enum PRMNo
    ActuatorNo = 0  'アクチュエータ番号
    Language = 1
    OriginMethod = 2
    StopSwitchFunction = 3  'ストップ/原点センサー切換
    OriginPosition = 5
    OriginShiftVolume = 6
    ShortTeachingMovementDifference = 21
    MaxSpeed = 30
    Accelerate = 31
    OriginSpeed = 32 '追加 20220329
    OriginShiftSpeed = 33
    ShortTeachingMovementSpeed = 34
    Mode_H_ChangeSpeed = 37
    Mode_H_PushSpeed = 38
    Mode_H_ReturnSpeed = 39  'H Mode Returning speed(mm/s)
    StopCurrentRate = 44
End Enum
''' <summary>
''' Column indices of DataGridView1, in the order of the arrays added for Robo_No 0; Num is the
''' column count, 6.
''' </summary>
Friend Enum PRMItem
    No = 0
    PresentValue = 1
    Limit = 2
    Unit = 3
    InitData = 4
    Faculty = 5
    Num = 6
End Enum
''' <summary>
''' Column indices of DataGridView2; Num is the column count, 7.
''' </summary>
Friend Enum PNTItem
    No = 0
    Mode = 1
    Position = 2
    Speed = 3
    Acceleration = 4
    Deceleration = 5
    Power = 6
    Num = 7
End Enum
''' <summary>
''' Row indices of DataGridView1, one per PRMNo member in the same order, so OriginPosition is row 4
''' but parameter 5; Num is 16, the number of rows added.
''' </summary>
Friend Enum PRMList
    ActuatorNo '追加　20220516
    Language
    OriginMethod
    StopSwitchFunction
    OriginPosition
    OriginShiftVolume
    ShortTeachingMovementDifference
    MaxSpeed
    Accelerate
    OriginSpeed '追加 20220329
    OriginShiftSpeed
    ShortTeachingMovementSpeed
    Mode_H_ChangeSpeed
    Mode_H_PushSpeed
    Mode_H_ReturnSpeed
    StopCurrentRate
    Num
End Enum
Friend Enum PNTNo  'ポイントテーブルの行数オフセット
    P0
    P1
    Num    '(ダミー)
End Enum
''' <summary>
''' Half-width of the origin shift range per actuator, for example 240 for "-240 - 240". Robo_No_101
''' and Robo_No_110 share 100, so converting 100 back to a name cannot tell them apart.
''' </summary>
Friend Enum OriginShiftVolume_InputRange
    Robo_No_100 = 50
    Robo_No_101 = 100
    Robo_No_110 = 100
    Robo_No_111 = 150
    Robo_No_120 = 160   '20230925
    Robo_No_121 = 240
End Enum
