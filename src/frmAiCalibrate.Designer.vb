<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAiCalibrate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gpbAiCompsate = New System.Windows.Forms.GroupBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.nudBias = New System.Windows.Forms.NumericUpDown
        Me.Label55 = New System.Windows.Forms.Label
        Me.nudZero = New System.Windows.Forms.NumericUpDown
        Me.nudSpan = New System.Windows.Forms.NumericUpDown
        Me.Label54 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tmrClr = New System.Windows.Forms.Timer(Me.components)
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.lblValue = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.tmrValue = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudInc = New System.Windows.Forms.NumericUpDown
        Me.gpbAiCompsate.SuspendLayout()
        CType(Me.nudBias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudZero, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudInc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpbAiCompsate
        '
        Me.gpbAiCompsate.Controls.Add(Me.Label56)
        Me.gpbAiCompsate.Controls.Add(Me.nudBias)
        Me.gpbAiCompsate.ForeColor = System.Drawing.Color.DarkGreen
        Me.gpbAiCompsate.Location = New System.Drawing.Point(21, 72)
        Me.gpbAiCompsate.Name = "gpbAiCompsate"
        Me.gpbAiCompsate.Size = New System.Drawing.Size(166, 58)
        Me.gpbAiCompsate.TabIndex = 218
        Me.gpbAiCompsate.TabStop = False
        Me.gpbAiCompsate.Text = "Compensate Bias"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label56.Location = New System.Drawing.Point(10, 26)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(27, 13)
        Me.Label56.TabIndex = 213
        Me.Label56.Text = "Bias"
        '
        'nudBias
        '
        Me.nudBias.Location = New System.Drawing.Point(48, 24)
        Me.nudBias.Maximum = New Decimal(New Integer() {1874853888, -1753116198, 1844674044, 0})
        Me.nudBias.Minimum = New Decimal(New Integer() {1874853888, -1753116198, 1844674044, -2147483648})
        Me.nudBias.Name = "nudBias"
        Me.nudBias.Size = New System.Drawing.Size(109, 20)
        Me.nudBias.TabIndex = 202
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label55.Location = New System.Drawing.Point(166, 26)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(29, 13)
        Me.Label55.TabIndex = 212
        Me.Label55.Text = "Zero"
        '
        'nudZero
        '
        Me.nudZero.Location = New System.Drawing.Point(201, 24)
        Me.nudZero.Maximum = New Decimal(New Integer() {1874853888, -1753116198, 1844674044, 0})
        Me.nudZero.Minimum = New Decimal(New Integer() {1874853888, -1753116198, 1844674044, -2147483648})
        Me.nudZero.Name = "nudZero"
        Me.nudZero.Size = New System.Drawing.Size(109, 20)
        Me.nudZero.TabIndex = 204
        '
        'nudSpan
        '
        Me.nudSpan.Location = New System.Drawing.Point(48, 24)
        Me.nudSpan.Maximum = New Decimal(New Integer() {1874853888, -1753116198, 1844674044, 0})
        Me.nudSpan.Minimum = New Decimal(New Integer() {1874853888, -1753116198, 1844674044, -2147483648})
        Me.nudSpan.Name = "nudSpan"
        Me.nudSpan.Size = New System.Drawing.Size(109, 20)
        Me.nudSpan.TabIndex = 203
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label54.Location = New System.Drawing.Point(10, 28)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(32, 13)
        Me.Label54.TabIndex = 211
        Me.Label54.Text = "Span"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(144, 203)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 205
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 215)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(363, 22)
        Me.StatusStrip1.TabIndex = 225
        Me.StatusStrip1.Text = "StatusStrip1"
        Me.StatusStrip1.Visible = False
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(310, 17)
        Me.ToolStripStatusLabel3.Text = "TSSL3"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrClr
        '
        Me.tmrClr.Interval = 2000
        '
        'txtValue
        '
        Me.txtValue.Enabled = False
        Me.txtValue.Location = New System.Drawing.Point(83, 40)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ReadOnly = True
        Me.txtValue.Size = New System.Drawing.Size(260, 20)
        Me.txtValue.TabIndex = 229
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblValue.Location = New System.Drawing.Point(19, 43)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(34, 13)
        Me.lblValue.TabIndex = 228
        Me.lblValue.Text = "Value"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(19, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 252
        Me.Label1.Text = "Type"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.BackColor = System.Drawing.Color.LightGray
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblType.ForeColor = System.Drawing.Color.Blue
        Me.lblType.Location = New System.Drawing.Point(83, 9)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(45, 22)
        Me.lblType.TabIndex = 251
        Me.lblType.Text = "Type"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tmrValue
        '
        Me.tmrValue.Interval = 500
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudZero)
        Me.GroupBox1.Controls.Add(Me.Label54)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.nudSpan)
        Me.GroupBox1.ForeColor = System.Drawing.Color.DarkGreen
        Me.GroupBox1.Location = New System.Drawing.Point(21, 138)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(321, 58)
        Me.GroupBox1.TabIndex = 253
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Compensate Span/Zero"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(219, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 255
        Me.Label2.Text = "Increment/Decrement"
        '
        'nudInc
        '
        Me.nudInc.Location = New System.Drawing.Point(222, 96)
        Me.nudInc.Maximum = New Decimal(New Integer() {1874853888, -1753116198, 1844674044, 0})
        Me.nudInc.Name = "nudInc"
        Me.nudInc.Size = New System.Drawing.Size(109, 20)
        Me.nudInc.TabIndex = 254
        '
        'frmAiCalibrate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 233)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudInc)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.gpbAiCompsate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmAiCalibrate"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calibration Ai"
        Me.gpbAiCompsate.ResumeLayout(False)
        Me.gpbAiCompsate.PerformLayout()
        CType(Me.nudBias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudZero, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudInc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gpbAiCompsate As System.Windows.Forms.GroupBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents nudBias As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents nudZero As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSpan As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrClr As System.Windows.Forms.Timer
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents tmrValue As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudInc As System.Windows.Forms.NumericUpDown
End Class
