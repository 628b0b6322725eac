<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class COMSelect
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(COMSelect))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.COM_BOX = New System.Windows.Forms.ComboBox
        Me.COM_SET = New System.Windows.Forms.Button
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBox1.Controls.Add(Me.COM_BOX)
        Me.GroupBox1.Controls.Add(Me.COM_SET)
        Me.GroupBox1.Location = New System.Drawing.Point(54, 24)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(186, 111)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select COM port."
        '
        'COM_BOX
        '
        Me.COM_BOX.FormattingEnabled = True
        Me.COM_BOX.Location = New System.Drawing.Point(34, 32)
        Me.COM_BOX.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.COM_BOX.MaxDropDownItems = 16
        Me.COM_BOX.Name = "COM_BOX"
        Me.COM_BOX.Size = New System.Drawing.Size(123, 23)
        Me.COM_BOX.TabIndex = 3
        '
        'COM_SET
        '
        Me.COM_SET.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.COM_SET.Location = New System.Drawing.Point(45, 63)
        Me.COM_SET.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.COM_SET.Name = "COM_SET"
        Me.COM_SET.Size = New System.Drawing.Size(106, 29)
        Me.COM_SET.TabIndex = 2
        Me.COM_SET.Text = "OK"
        Me.COM_SET.UseVisualStyleBackColor = False
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 230400
        '
        'Timer1
        '
        Me.Timer1.Interval = 350
        '
        'COMSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(284, 147)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "COMSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IBM2A Series SupportSoft"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents COM_SET As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents COM_BOX As System.Windows.Forms.ComboBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
