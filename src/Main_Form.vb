' Declares the controls and private fields of a Windows Forms main window, as one part of a
' partial class, together with its constructor and its Dispose override. Every control is a Friend
' WithEvents field, so code anywhere in the assembly can reach it. Handles clauses on this class
' also stay attached when a field is given a new instance. The Dim fields are private form-wide
' state shared by all methods of the class, starting at the language defaults (0, False, Nothing)
' until code sets them. The constructor calls InitializeComponent, and Dispose releases the
' components container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Until something assigns them, these WithEvents fields hold Nothing, so any handler or method
    ''' that uses a control before it is created fails with a NullReferenceException.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Timer1, Timer2, Timer3 and Timer5 are Windows Forms timers. Their Tick events fire on the UI
    ''' thread, so tick handlers can update these labels, grids and text boxes directly, without
    ''' Invoke.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ORG As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The grid column fields further down are DataGridViewTextBoxColumn except DataGridView_mode.
    ''' Their cells accept free text, so any value read from them arrives as whatever the user
    ''' typed.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents MOVP0 As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContinuousOperationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents O_STAY1 As System.Windows.Forms.Label
    Friend WithEvents O_STAY0 As System.Windows.Forms.Label
    Friend WithEvents O_BUSY As System.Windows.Forms.Label
    Friend WithEvents O_READY As System.Windows.Forms.Label
    Friend WithEvents I_GO0 As System.Windows.Forms.Label
    Friend WithEvents I_STOP As System.Windows.Forms.Label
    Friend WithEvents II_ORG As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents NOW_POS As System.Windows.Forms.TextBox
    Friend WithEvents position_label_mm As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents New_Data As System.Windows.Forms.ToolStripButton
    Friend WithEvents Data_Open As System.Windows.Forms.ToolStripButton
    Friend WithEvents Data_Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents COM_SETTEI As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents I_PNT As System.Windows.Forms.ToolStripButton
    Friend WithEvents I_PRM As System.Windows.Forms.ToolStripButton
    Friend WithEvents I_ERR As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents W_PNT As System.Windows.Forms.ToolStripButton
    Friend WithEvents W_PRM As System.Windows.Forms.ToolStripButton
    Friend WithEvents PRM0_Text As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PNT As System.Windows.Forms.ToolStripButton
    Friend WithEvents PRM As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents R_ERR As System.Windows.Forms.ToolStripButton
    Friend WithEvents POS As System.Windows.Forms.Button
    Friend WithEvents DIO As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Ver As System.Windows.Forms.ToolStripButton
    Friend WithEvents STOP_C As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Kai As System.Windows.Forms.Button
    Friend WithEvents Hei As System.Windows.Forms.Button
    Friend WithEvents teach_label_mm As System.Windows.Forms.Label
    Friend WithEvents Teach_Pos As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents COM_Hyouji As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents STOPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents DataGridView_PNT As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' DataGridView_mode is the only combo-box column, so its cells take a value from the column's
    ''' item list rather than free text.
    ''' </summary>
    Friend WithEvents DataGridView_mode As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridView_iti As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView_sokudo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView_kasoku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView_gensoku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView_lebel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ADRS As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents COMMAND_S As System.Windows.Forms.Button
    Friend WithEvents Freedom As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Class-level Dim fields are Private and belong to this form instance, so every method of the
    ''' form reads and writes the same copy. Integer fields such as this counter start at 0.
    ''' </summary>
    Dim cont_ter As Integer '継続動作時カウンター
    Dim outou As Boolean  '応答確認
    ''' <summary>
    ''' These String fields start as Nothing, not as text, until a method assigns them.
    ''' Concatenation treats Nothing as empty, but calling a method on one before assignment throws.
    ''' </summary>
    Dim PRM_jusin_data As String '受信した1パラメータデータ
    Dim Pnt_No As String
    Dim Pnt_Mode As String
    Dim Pnt_iti As String
    Dim Pnt_sokudo As String
    Dim Pnt_kasokudo As String
    Dim Pnt_gensokudo As String
    Dim Pnt_tikara As String
    Dim Zon_First As String 'ゾーン１初期値
    Dim Zon_Last As String  'ゾーン４最終値
    Dim Pnt_Grid As String
    Dim Prm_Grid As String
    ''' <summary>
    ''' Boolean flags such as these start as False, so a flag read before any code sets it reads as
    ''' False.
    ''' </summary>
    Dim T_Time As Boolean
    Dim Stop_Command As Boolean
    Dim Ver_Controller As String
    Dim BAT_DATA As String
    Dim H_ORG As Integer
    Dim Teach_End As Boolean

    ''' <summary>
    ''' These counters also begin at 0 for each new instance of the form, because nothing here gives
    ''' them another starting value.
    ''' </summary>
    Dim kai_count As Integer
    Dim hei_count As Integer
    Dim INIT_PRM_Menu As Integer
    Dim tuusin_error As Boolean
    Dim tuusin_stop As Boolean
    Dim page As Integer '印刷時ページ数
    Dim kaihei_stop As Boolean
    Dim Teach_Sentaku As Boolean

    Dim PRM35_data As Integer
    Dim Is_Port_Open_Error As Boolean
    Dim STOP_STANDBY As Boolean
    Dim SelectPRM As Integer
    Dim Check_RoboNo As Integer
    Dim rouhi As Integer

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger treat this constructor as non-user code and step over
    ''' it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the container throws, so
        ' the base form still releases its own resources.
        Try
            ' disposing is False when the call comes from a finalizer, where other managed objects
            ' must not be touched. components is Nothing unless code has assigned it, and the
            ' check avoids a NullReferenceException in that case.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing value is passed on, so the base Form applies the same
            ' managed-versus-finalizer rule to its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
