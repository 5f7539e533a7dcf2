<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnect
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTypCon = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbComm = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbStation = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbDataBit = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbParity = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbStopBit = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTMOut = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Connection"
        '
        'cmbTypCon
        '
        Me.cmbTypCon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypCon.Items.AddRange(New Object() {"USB", "Multidrop"})
        Me.cmbTypCon.Location = New System.Drawing.Point(110, 15)
        Me.cmbTypCon.Name = "cmbTypCon"
        Me.cmbTypCon.Size = New System.Drawing.Size(121, 21)
        Me.cmbTypCon.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Comm Port"
        '
        'cmbComm
        '
        Me.cmbComm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbComm.Location = New System.Drawing.Point(110, 42)
        Me.cmbComm.Name = "cmbComm"
        Me.cmbComm.Size = New System.Drawing.Size(121, 21)
        Me.cmbComm.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Station"
        '
        'cmbStation
        '
        Me.cmbStation.Location = New System.Drawing.Point(110, 69)
        Me.cmbStation.Name = "cmbStation"
        Me.cmbStation.Size = New System.Drawing.Size(121, 21)
        Me.cmbStation.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Baud Rate"
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudRate.Items.AddRange(New Object() {"4800", "9600", "19200", "57600", "115200"})
        Me.cmbBaudRate.Location = New System.Drawing.Point(110, 96)
        Me.cmbBaudRate.Name = "cmbBaudRate"
        Me.cmbBaudRate.Size = New System.Drawing.Size(121, 21)
        Me.cmbBaudRate.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Data Bit"
        '
        'cmbDataBit
        '
        Me.cmbDataBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataBit.Items.AddRange(New Object() {"8", "7"})
        Me.cmbDataBit.Location = New System.Drawing.Point(110, 123)
        Me.cmbDataBit.Name = "cmbDataBit"
        Me.cmbDataBit.Size = New System.Drawing.Size(121, 21)
        Me.cmbDataBit.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 153)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Parity"
        '
        'cmbParity
        '
        Me.cmbParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParity.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.cmbParity.Location = New System.Drawing.Point(110, 150)
        Me.cmbParity.Name = "cmbParity"
        Me.cmbParity.Size = New System.Drawing.Size(121, 21)
        Me.cmbParity.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 180)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Stop Bit"
        '
        'cmbStopBit
        '
        Me.cmbStopBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStopBit.Items.AddRange(New Object() {"1", "2"})
        Me.cmbStopBit.Location = New System.Drawing.Point(110, 177)
        Me.cmbStopBit.Name = "cmbStopBit"
        Me.cmbStopBit.Size = New System.Drawing.Size(121, 21)
        Me.cmbStopBit.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 207)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Time Out (s)"
        '
        'txtTMOut
        '
        Me.txtTMOut.Location = New System.Drawing.Point(110, 204)
        Me.txtTMOut.Name = "txtTMOut"
        Me.txtTMOut.Size = New System.Drawing.Size(121, 20)
        Me.txtTMOut.TabIndex = 7
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(156, 236)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'frmConnect
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(245, 270)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbTypCon)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbComm)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbStation)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbBaudRate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbDataBit)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbParity)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbStopBit)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTMOut)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnect"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Communication Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTypCon As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbComm As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbStation As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbDataBit As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbStopBit As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTMOut As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button

End Class
