Partial Class Form1
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents btnAsyncWrite As System.Windows.Forms.Button
	Public WithEvents btnAsyncRead As System.Windows.Forms.Button
    Public WithEvents txtSvrName As System.Windows.Forms.TextBox
    Public WithEvents btnAdvise As System.Windows.Forms.Button
    Public WithEvents txtUpdateRate As System.Windows.Forms.TextBox
    Public WithEvents btnWrite As System.Windows.Forms.Button
    Public WithEvents btnRead As System.Windows.Forms.Button
    Public WithEvents btnConnect As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnAsyncWrite = New System.Windows.Forms.Button()
        Me.btnAsyncRead = New System.Windows.Forms.Button()
        Me.txtSvrName = New System.Windows.Forms.TextBox()
        Me.btnAdvise = New System.Windows.Forms.Button()
        Me.txtUpdateRate = New System.Windows.Forms.TextBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        ' 
        ' btnAsyncWrite
        ' 
        btnAsyncWrite.BackColor = System.Drawing.SystemColors.Control
        btnAsyncWrite.Cursor = System.Windows.Forms.Cursors.Default
        btnAsyncWrite.Enabled = False
        btnAsyncWrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnAsyncWrite.ForeColor = System.Drawing.SystemColors.ControlText
        btnAsyncWrite.Location = New System.Drawing.Point(240, 128)
        btnAsyncWrite.Name = "btnAsyncWrite"
        btnAsyncWrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnAsyncWrite.Size = New System.Drawing.Size(104, 32)
        btnAsyncWrite.TabIndex = 60
        btnAsyncWrite.Text = "Async Write"
        ' 
        ' btnAsyncRead
        ' 
        btnAsyncRead.BackColor = System.Drawing.SystemColors.Control
        btnAsyncRead.Cursor = System.Windows.Forms.Cursors.Default
        btnAsyncRead.Enabled = False
        btnAsyncRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnAsyncRead.ForeColor = System.Drawing.SystemColors.ControlText
        btnAsyncRead.Location = New System.Drawing.Point(128, 128)
        btnAsyncRead.Name = "btnAsyncRead"
        btnAsyncRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnAsyncRead.Size = New System.Drawing.Size(104, 32)
        btnAsyncRead.TabIndex = 59
        btnAsyncRead.Text = "Async Read"
        ' 
        ' txtSvrName
        ' 
        txtSvrName.Anchor = System.Windows.Forms.AnchorStyles.Left
        txtSvrName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSvrName.Location = New System.Drawing.Point(96, 16)
        txtSvrName.Name = "txtSvrName"
        txtSvrName.Size = New System.Drawing.Size(136, 20)
        txtSvrName.TabIndex = 58
        txtSvrName.Text = "Jalvenor"
        ' 
        ' btnAdvise
        ' 
        btnAdvise.BackColor = System.Drawing.SystemColors.Control
        btnAdvise.Cursor = System.Windows.Forms.Cursors.Default
        btnAdvise.Enabled = False
        btnAdvise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnAdvise.ForeColor = System.Drawing.SystemColors.ControlText
        btnAdvise.Location = New System.Drawing.Point(16, 128)
        btnAdvise.Name = "btnAdvise"
        btnAdvise.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnAdvise.Size = New System.Drawing.Size(104, 32)
        btnAdvise.TabIndex = 57
        btnAdvise.Text = "Advise"
        ' 
        ' txtUpdateRate
        ' 
        txtUpdateRate.AcceptsReturn = True
        txtUpdateRate.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        txtUpdateRate.BackColor = System.Drawing.SystemColors.Window
        txtUpdateRate.Cursor = System.Windows.Forms.Cursors.IBeam
        txtUpdateRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtUpdateRate.ForeColor = System.Drawing.SystemColors.WindowText
        txtUpdateRate.Location = New System.Drawing.Point(96, 40)
        txtUpdateRate.MaxLength = 0
        txtUpdateRate.Name = "txtUpdateRate"
        txtUpdateRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtUpdateRate.Size = New System.Drawing.Size(64, 19)
        txtUpdateRate.TabIndex = 54
        txtUpdateRate.Text = "1000"
        txtUpdateRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        ' btnWrite
        ' 
        btnWrite.BackColor = System.Drawing.SystemColors.Control
        btnWrite.Cursor = System.Windows.Forms.Cursors.Default
        btnWrite.Enabled = False
        btnWrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnWrite.ForeColor = System.Drawing.SystemColors.ControlText
        btnWrite.Location = New System.Drawing.Point(240, 88)
        btnWrite.Name = "btnWrite"
        btnWrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnWrite.Size = New System.Drawing.Size(104, 32)
        btnWrite.TabIndex = 49
        btnWrite.Text = "Write"
        ' 
        ' btnRead
        ' 
        btnRead.BackColor = System.Drawing.SystemColors.Control
        btnRead.Cursor = System.Windows.Forms.Cursors.Default
        btnRead.Enabled = False
        btnRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnRead.ForeColor = System.Drawing.SystemColors.ControlText
        btnRead.Location = New System.Drawing.Point(128, 88)
        btnRead.Name = "btnRead"
        btnRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnRead.Size = New System.Drawing.Size(104, 32)
        btnRead.TabIndex = 48
        btnRead.Text = "Read"
        ' 
        ' btnConnect
        ' 
        btnConnect.BackColor = System.Drawing.SystemColors.Control
        btnConnect.Cursor = System.Windows.Forms.Cursors.Default
        btnConnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnConnect.ForeColor = System.Drawing.SystemColors.ControlText
        btnConnect.Location = New System.Drawing.Point(240, 16)
        btnConnect.Name = "btnConnect"
        btnConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        btnConnect.Size = New System.Drawing.Size(104, 32)
        btnConnect.TabIndex = 47
        btnConnect.Text = "Connect"
        ' 
        ' Label6
        ' 
        Label6.BackColor = System.Drawing.SystemColors.Control
        Label6.Cursor = System.Windows.Forms.Cursors.Default
        Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Label6.Location = New System.Drawing.Point(16, 40)
        Label6.Name = "Label6"
        Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label6.Size = New System.Drawing.Size(80, 16)
        Label6.TabIndex = 56
        Label6.Text = "Update Rate"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Label5
        ' 
        Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Label5.BackColor = System.Drawing.SystemColors.Control
        Label5.Cursor = System.Windows.Forms.Cursors.Default
        Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Label5.Location = New System.Drawing.Point(16, 16)
        Label5.Name = "Label5"
        Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label5.Size = New System.Drawing.Size(80, 16)
        Label5.TabIndex = 55
        Label5.Text = "Server Name"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' Label4
        ' 
        Label4.BackColor = System.Drawing.SystemColors.Control
        Label4.Cursor = System.Windows.Forms.Cursors.Default
        Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Label4.Location = New System.Drawing.Point(304, 176)
        Label4.Name = "Label4"
        Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label4.Size = New System.Drawing.Size(48, 16)
        Label4.TabIndex = 53
        Label4.Text = "Quality"
        ' 
        ' Label3
        ' 
        Label3.BackColor = System.Drawing.SystemColors.Control
        Label3.Cursor = System.Windows.Forms.Cursors.Default
        Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.Location = New System.Drawing.Point(168, 176)
        Label3.Name = "Label3"
        Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label3.Size = New System.Drawing.Size(65, 16)
        Label3.TabIndex = 52
        Label3.Text = "Date/Time"
        ' 
        ' Label2
        ' 
        Label2.BackColor = System.Drawing.SystemColors.Control
        Label2.Cursor = System.Windows.Forms.Cursors.Default
        Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Label2.Location = New System.Drawing.Point(112, 176)
        Label2.Name = "Label2"
        Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label2.Size = New System.Drawing.Size(41, 16)
        Label2.TabIndex = 51
        Label2.Text = "Value"
        ' 
        ' Label1
        ' 
        Label1.BackColor = System.Drawing.SystemColors.Control
        Label1.Cursor = System.Windows.Forms.Cursors.Default
        Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Label1.Location = New System.Drawing.Point(16, 176)
        Label1.Name = "Label1"
        Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label1.Size = New System.Drawing.Size(65, 16)
        Label1.TabIndex = 50
        Label1.Text = "Item Name"
        ' 
        ' Form1
        ' 
        AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        ClientSize = New System.Drawing.Size(360, 453)
        Controls.Add(btnAsyncWrite)
        Controls.Add(btnAsyncRead)
        Controls.Add(txtSvrName)
        Controls.Add(btnAdvise)
        Controls.Add(txtUpdateRate)
        Controls.Add(btnWrite)
        Controls.Add(btnRead)
        Controls.Add(btnConnect)
        Controls.Add(Label6)
        Controls.Add(Label5)
        Controls.Add(Label4)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Name = "Form1"
        Text = "Form1"
        ResumeLayout(False)
    End Sub
End Class
