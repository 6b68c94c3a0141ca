<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtuser As System.Windows.Forms.TextBox
    Friend WithEvents Password As System.Windows.Forms.Label
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnClick As System.Windows.Forms.Button
    Friend WithEvents WebCamCapture1 As WebCam_Capture.WebCamCapture
    Friend WithEvents PictImage As System.Windows.Forms.PictureBox
    Friend WithEvents PictPreview As System.Windows.Forms.PictureBox
    Friend WithEvents WebCamCapture As WebCam_Capture.WebCamCapture
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSetTime As System.Windows.Forms.Button
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents sfdFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dCon As System.Data.OleDb.OleDbConnection
    Friend WithEvents comAdd As System.Data.OleDb.OleDbCommand
    Friend WithEvents comCheck As System.Data.OleDb.OleDbCommand

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim appsetting As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtuser = New System.Windows.Forms.TextBox
        Me.Password = New System.Windows.Forms.Label
        Me.txtPass = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSetTime = New System.Windows.Forms.Button
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnClick = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictImage = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictPreview = New System.Windows.Forms.PictureBox
        Me.btnReg = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.WebCamCapture = New WebCam_Capture.WebCamCapture
        Me.sfdFile = New System.Windows.Forms.SaveFileDialog
        Me.dCon = New System.Data.OleDb.OleDbConnection
        Me.comAdd = New System.Data.OleDb.OleDbCommand
        Me.comCheck = New System.Data.OleDb.OleDbCommand
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Username"
        '
        'txtuser
        '
        Me.txtuser.Location = New System.Drawing.Point(168, 12)
        Me.txtuser.Name = "txtuser"
        Me.txtuser.Size = New System.Drawing.Size(192, 20)
        Me.txtuser.TabIndex = 1
        Me.txtuser.Text = ""
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(8, 56)
        Me.Password.Name = "Password"
        Me.Password.Size = New System.Drawing.Size(136, 16)
        Me.Password.TabIndex = 2
        Me.Password.Text = "Password"
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(168, 52)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(192, 20)
        Me.txtPass.TabIndex = 3
        Me.txtPass.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(384, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(248, 72)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "This is used to make the system more secure. The username once set cannot be chan" & _
        "ged and is unique for every user. The password can be changed from management fo" & _
        "rm."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSetTime)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnClick)
        Me.GroupBox1.Controls.Add(Me.btnPreview)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(688, 352)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Get Image"
        '
        'btnSetTime
        '
        Me.btnSetTime.Location = New System.Drawing.Point(280, 16)
        Me.btnSetTime.Name = "btnSetTime"
        Me.btnSetTime.Size = New System.Drawing.Size(56, 24)
        Me.btnSetTime.TabIndex = 6
        Me.btnSetTime.Text = "Set"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown1.Location = New System.Drawing.Point(144, 20)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(128, 20)
        Me.NumericUpDown1.TabIndex = 5
        Me.NumericUpDown1.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Preview Speed"
        '
        'btnClick
        '
        Me.btnClick.Enabled = False
        Me.btnClick.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClick.Location = New System.Drawing.Point(456, 312)
        Me.btnClick.Name = "btnClick"
        Me.btnClick.Size = New System.Drawing.Size(112, 32)
        Me.btnClick.TabIndex = 3
        Me.btnClick.Text = "Click!"
        '
        'btnPreview
        '
        Me.btnPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreview.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnPreview.Location = New System.Drawing.Point(120, 312)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(112, 32)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Text = "Preview"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.PictImage)
        Me.Panel2.Location = New System.Drawing.Point(352, 56)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(320, 240)
        Me.Panel2.TabIndex = 1
        '
        'PictImage
        '
        Me.PictImage.Location = New System.Drawing.Point(0, 0)
        Me.PictImage.Name = "PictImage"
        Me.PictImage.Size = New System.Drawing.Size(320, 240)
        Me.PictImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictImage.TabIndex = 0
        Me.PictImage.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PictPreview)
        Me.Panel1.Location = New System.Drawing.Point(16, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 240)
        Me.Panel1.TabIndex = 0
        '
        'PictPreview
        '
        Me.PictPreview.Location = New System.Drawing.Point(0, 0)
        Me.PictPreview.Name = "PictPreview"
        Me.PictPreview.Size = New System.Drawing.Size(320, 240)
        Me.PictPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictPreview.TabIndex = 0
        Me.PictPreview.TabStop = False
        '
        'btnReg
        '
        Me.btnReg.Enabled = False
        Me.btnReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReg.Location = New System.Drawing.Point(128, 448)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(112, 32)
        Me.btnReg.TabIndex = 6
        Me.btnReg.Text = "Register"
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(464, 448)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(112, 32)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "Exit"
        '
        'WebCamCapture
        '
        Me.WebCamCapture.CaptureHeight = 120
        Me.WebCamCapture.CaptureWidth = 128
        Me.WebCamCapture.FrameNumber = CType(0, ULong)
        Me.WebCamCapture.Location = New System.Drawing.Point(17, 17)
        Me.WebCamCapture.Name = "WebCamCapture"
        Me.WebCamCapture.Size = New System.Drawing.Size(240, 320)
        Me.WebCamCapture.TabIndex = 0
        Me.WebCamCapture.TimeToCapture_milliseconds = 100
        '
        'sfdFile
        '
        '
        'dCon
        '
        Me.dCon.ConnectionString = CType(appsetting.GetValue("dCon.ConnectionString", GetType(System.String)), String)
        '
        'comAdd
        '
        Me.comAdd.CommandText = "INSERT INTO UserTab (UserName, [Password], [Image]) VALUES (?, ?, ?)"
        Me.comAdd.Connection = Me.dCon
        Me.comAdd.Parameters.Add(New System.Data.OleDb.OleDbParameter("UserName", System.Data.OleDb.OleDbType.VarWChar, 50, "UserName"))
        Me.comAdd.Parameters.Add(New System.Data.OleDb.OleDbParameter("Password", System.Data.OleDb.OleDbType.VarWChar, 50, "Password"))
        Me.comAdd.Parameters.Add(New System.Data.OleDb.OleDbParameter("Image", System.Data.OleDb.OleDbType.VarWChar, 50, "Image"))
        '
        'comCheck
        '
        Me.comCheck.CommandText = "SELECT UserName FROM UserTab WHERE (UserName = ?)"
        Me.comCheck.Connection = Me.dCon
        Me.comCheck.Parameters.Add(New System.Data.OleDb.OleDbParameter("UserName", System.Data.OleDb.OleDbType.VarWChar, 50, "UserName"))
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(704, 494)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnReg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.Password)
        Me.Controls.Add(Me.txtuser)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "Register"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
