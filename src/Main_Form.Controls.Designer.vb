Partial Class Main_Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents Clock As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Clock_Hyouji As System.Windows.Forms.ToolStripLabel
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReceivePointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReceiveParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InitializePointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InitializeParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InitializeErrorHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents COMSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisplayingErrorHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Teach_Set As System.Windows.Forms.Button
    Friend WithEvents NG_Box As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ReceiveData As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Err_Rireki As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents I_PRM_100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents I_PRM_101 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents I_PRM_110 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents I_PRM_111 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents I_PRM_120 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents I_PRM_121 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents I_GO1 As System.Windows.Forms.Label
    Friend WithEvents MOVP1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OperationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReturnToOriginToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToP0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToP1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
