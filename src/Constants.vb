''' <summary>
''' Gathers the program's shared settings in one module: MsgBox reply codes, column width figures
''' for the two grids, the Button_Command codes, robot numbers and the point grid column indices.
''' The Const members are fixed at compile time. The plain Public fields read Main_Form's controls
''' and the primary screen once, when the module is first used, and keep those numbers even if the
''' form or screen is later resized.
''' </summary>
Module 定数
    Public Const comp As Integer = 15           '定数をセット=15  ascii_comp時
    Public Const cont As Integer = 15           '定数をセット=15  ascii_cont時
    ''' <summary>
    ''' Qes_Yes, Qes_No and Qes_Cancel hold the same numbers as MsgBoxResult.Yes, No and Cancel, so
    ''' a MsgBox result can be compared with them directly.
    ''' </summary>
    Public Const Qes_Yes As Integer = 6       '選択ダイアログの戻り値（はい）
    Public Const Qes_No As Integer = 7       '選択ダイアログの戻り値（いいえ）
    Public Const Qes_Cancel As Integer = 2       '選択ダイアログの戻り値（キャンセル）
    ''' <summary>
    ''' Width times 0.88, rounded to Integer on assignment: a grid 500 pixels wide gives 440.
    ''' </summary>
    Public Grid1_Maxsize As Integer = (Main_Form.DataGridView1.Width) * 0.88    'グリッド１（パラメータ）の最大幅を取得（画面サイズにより変わる）
    Public Grid2_Maxsize As Integer = (Main_Form.DataGridView2.Width) * 0.88    'グリッド２（現在値）の最大幅を取得（画面サイズにより変わる）
    Public Monitor_Width As Integer = 808
    Public Monitor_Width_ura As Integer = 840
    ''' <summary>
    ''' Derived from the screen, not the form: a primary screen 1920 wide gives 1920 × 0.6 = 1152,
    ''' then × 0.21 = 241.92, stored as 242.
    ''' </summary>
    Public Label14_top_ura As Integer = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width * 0.6) * 0.21
    ''' <summary>
    ''' Label14_top, ReceiveData_top and ReceiveData_height copy the controls' position and size as
    ''' they stand at first use of the module.
    ''' </summary>
    Public Label14_top As Integer = Main_Form.Label14.Location.Y
    Public ReceiveData_top As Integer = Main_Form.ReceiveData.Location.Y
    Public ReceiveData_height As Integer = Main_Form.ReceiveData.Height

    ''' <summary>
    ''' The six Grid1 figures add up to 110, and the seven Grid2 figures below add up to 113.
    ''' </summary>
    Public Const Grid1_No_Width As Integer = 8       'DataGridView1(No欄)に割り当てる幅
    Public Const Grid1_Atai_Width As Integer = 10       'DataGridView1(設定値入力欄)に割り当てる幅
    Public Const Grid1_Hanni_Width As Integer = 30       'DataGridView1(設定範囲欄)に割り当てる幅
    Public Const Grid1_Tanni_Width As Integer = 15       'DataGridView1(単位欄)に割り当てる幅
    Public Const Grid1_Syokiti_Width As Integer = 11       'DataGridView1(初期値欄)に割り当てる幅
    Public Const Grid1_Comment_Width As Integer = 36       '"DataGridView1"(パラメータ名欄)に割り当てる幅

    Public Const PRMListFirst As Integer = 0
    Public Const PRMListSecond As Integer = 1

    Public Const Grid2_No_Width As Integer = 8       'DataGridView2(No欄)に割り当てる幅
    Public Const Grid2_Mode_Width As Integer = 20       'DataGridView2(ステータス欄)に割り当てる幅
    Public Const Grid2_Iti_Width As Integer = 17       'DataGridView2(現在位置欄)に割り当てる幅
    Public Const Grid2_Sokudo_Width As Integer = 17       'DataGridView2(速度(RPM)欄)に割り当てる幅
    Public Const Grid2_Kasokudo_Width As Integer = 17       'DataGridView2(加減速度時間(ms)欄)に割り当てる幅
    Public Const Grid2_Gensokudo_Width As Integer = 17       'DataGridView2(減速度時間(ms)欄)に割り当てる幅
    Public Const Grid2_Tikara_Width As Integer = 17       'DataGridView2(トルク(%)欄)に割り当てる幅

    ' Button_Command codes that M_LOOP_1 runs.
    Public Const C_Origin As Integer = 0
    ''' <summary>
    ''' Codes are spread in groups (0–2, 10–14, 20–27, 90–91, 100, 200, 400, 999), and each must
    ''' stay unique because a single integer in Button_Command picks the job.
    ''' </summary>
    Public Const C_HomeStay0 As Integer = 1
    Public Const C_HomeStay1 As Integer = 2
    Public Const C_VersionCheck As Integer = 10
    Public Const C_ErrorHistory As Integer = 11
    Public Const C_RERRINIT As Integer = 14
    Public Const C_PointReceive As Integer = 20
    Public Const C_ParameterReceive As Integer = 21
    Public Const C_PointDataWrite As Integer = 22
    Public Const C_ParameterDataWrite As Integer = 23
    Public Const C_PointInitialize As Integer = 24
    Public Const C_DefoltWrite As Integer = 25
    Public Const C_DefoltWrite_Menu As Integer = 26
    Public Const C_Paramet_Hozon As Integer = 27
    Public Const C_POS_Jyusin As Integer = 90
    Public Const C_IO_Jyusin As Integer = 91
    Public Const C_CheckSend_debug As Integer = 100
    Public Const C_timer_start As Integer = 200
    Public Const C_end As Integer = 400
    ''' <summary>
    ''' ContinuousOperation stores this code in Button_Command just before it enables
    ''' Main_Form.Timer3 from its return menu item.
    ''' </summary>
    Public Const C_Busy_Get As Integer = 999

    ' Robot numbers (parameter 0) of the models.
    Public Const RoboNo_IBM2A5x10_018PS As Integer = 100
    ''' <summary>
    ''' Several model names share one number (100, 101, 111, 120, 121), so code that branches on the
    ''' robot number treats those models alike.
    ''' </summary>
    Public Const RoboNo_IBM2A5x10 As Integer = 100
    Public Const RoboNo_KURNA635D_028PS As Integer = 101
    Public Const RoboNo_KURNA635DS As Integer = 101
    Public Const RoboNo_FIRST1_CM50V As Integer = 110
    Public Const RoboNo_FIRST1_CM50V_D25 As Integer = 111
    Public Const RoboNo_FIRST1_CM50V_D38 As Integer = 111
    Public Const RoboNo_KURNA639_C01 As Integer = 120
    Public Const RoboNo_KURNA639_C02 As Integer = 120
    Public Const RoboNo_KURNA639_C03 As Integer = 120
    Public Const RoboNo_KURNA639_C04 As Integer = 120
    Public Const RoboNo_KURNA639CS As Integer = 120
    Public Const RoboNo_KURNA639SMT As Integer = 121
    Public Const RoboNo_KURNA639SMTS As Integer = 121

    ' DataGridView2 (point grid) columns, as PNTItem gives them.
    Public Const P2_SIZE_Y As Integer = PNTItem.Position
    ''' <summary>
    ''' P2_SIZE_T and P2_EXCI both take PNTItem.Power, so they name the same column.
    ''' </summary>
    Public Const P2_SIZE_B As Integer = PNTItem.Speed
    Public Const P2_SIZE_T As Integer = PNTItem.Power
    Public Const P2_EXCI As Integer = PNTItem.Power

End Module
