<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panelServiceName = New System.Windows.Forms.Panel()
        Me.lbServiceName = New System.Windows.Forms.Label()
        Me.panelBER = New System.Windows.Forms.Panel()
        Me.lbBER = New System.Windows.Forms.Label()
        Me.pbBER = New System.Windows.Forms.ProgressBar()
        Me.panelAGC = New System.Windows.Forms.Panel()
        Me.lbAGC = New System.Windows.Forms.Label()
        Me.pbAGC = New System.Windows.Forms.ProgressBar()
        Me.panelSNR = New System.Windows.Forms.Panel()
        Me.lbSNR = New System.Windows.Forms.Label()
        Me.pbSNR = New System.Windows.Forms.ProgressBar()
        Me.paneldB = New System.Windows.Forms.Panel()
        Me.lbdB = New System.Windows.Forms.Label()
        Me.pbDB = New System.Windows.Forms.ProgressBar()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.ceUsePassword = New System.Windows.Forms.CheckBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lbHTTP = New System.Windows.Forms.Label()
        Me.lbAddress = New System.Windows.Forms.Label()
        Me.txtHTTP = New System.Windows.Forms.TextBox()
        Me.lbUsername = New System.Windows.Forms.Label()
        Me.lbPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.panelPostavke = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbE1 = New System.Windows.Forms.RadioButton()
        Me.rbE2 = New System.Windows.Forms.RadioButton()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.lbVerzija = New System.Windows.Forms.LinkLabel()
        Me.timerProvjeraSignala = New System.Windows.Forms.Timer(Me.components)
        Me.lbKanali = New System.Windows.Forms.ListBox()
        Me.lbSateliti = New System.Windows.Forms.ListBox()
        Me.panelE1 = New System.Windows.Forms.Panel()
        Me.btnRunSelected = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.paneLock = New System.Windows.Forms.Panel()
        Me.ceLock = New System.Windows.Forms.CheckBox()
        Me.ceSYNC = New System.Windows.Forms.CheckBox()
        Me.lbStatus1 = New System.Windows.Forms.Label()
        Me.lbStatus2 = New System.Windows.Forms.Label()
        Me.lbStatus3 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelServiceName.SuspendLayout()
        Me.panelBER.SuspendLayout()
        Me.panelAGC.SuspendLayout()
        Me.panelSNR.SuspendLayout()
        Me.paneldB.SuspendLayout()
        Me.panelPostavke.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panelE1.SuspendLayout()
        Me.paneLock.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Resources.DREAMBOX_DM_800_HD_PVR__17554289_0
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(931, 626)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'panelServiceName
        '
        Me.panelServiceName.BackColor = System.Drawing.Color.Gray
        Me.panelServiceName.Controls.Add(Me.lbServiceName)
        Me.panelServiceName.Location = New System.Drawing.Point(40, 403)
        Me.panelServiceName.Name = "panelServiceName"
        Me.panelServiceName.Size = New System.Drawing.Size(610, 56)
        Me.panelServiceName.TabIndex = 6
        Me.panelServiceName.Visible = False
        '
        'lbServiceName
        '
        Me.lbServiceName.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.lbServiceName.ForeColor = System.Drawing.Color.White
        Me.lbServiceName.Location = New System.Drawing.Point(14, 6)
        Me.lbServiceName.Name = "lbServiceName"
        Me.lbServiceName.Size = New System.Drawing.Size(573, 43)
        Me.lbServiceName.TabIndex = 0
        Me.lbServiceName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelBER
        '
        Me.panelBER.BackColor = System.Drawing.Color.DimGray
        Me.panelBER.Controls.Add(Me.lbBER)
        Me.panelBER.Controls.Add(Me.pbBER)
        Me.panelBER.Location = New System.Drawing.Point(40, 309)
        Me.panelBER.Name = "panelBER"
        Me.panelBER.Size = New System.Drawing.Size(610, 81)
        Me.panelBER.TabIndex = 7
        Me.panelBER.Visible = False
        '
        'lbBER
        '
        Me.lbBER.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lbBER.ForeColor = System.Drawing.Color.White
        Me.lbBER.Location = New System.Drawing.Point(14, 52)
        Me.lbBER.Name = "lbBER"
        Me.lbBER.Size = New System.Drawing.Size(255, 30)
        Me.lbBER.TabIndex = 0
        Me.lbBER.Text = "BER"
        '
        'pbBER
        '
        Me.pbBER.BackColor = System.Drawing.SystemColors.Control
        Me.pbBER.Location = New System.Drawing.Point(12, 7)
        Me.pbBER.Maximum = 200000
        Me.pbBER.Name = "pbBER"
        Me.pbBER.Size = New System.Drawing.Size(575, 43)
        Me.pbBER.TabIndex = 1
        '
        'panelAGC
        '
        Me.panelAGC.BackColor = System.Drawing.Color.DimGray
        Me.panelAGC.Controls.Add(Me.lbAGC)
        Me.panelAGC.Controls.Add(Me.pbAGC)
        Me.panelAGC.Location = New System.Drawing.Point(40, 214)
        Me.panelAGC.Name = "panelAGC"
        Me.panelAGC.Size = New System.Drawing.Size(610, 81)
        Me.panelAGC.TabIndex = 8
        Me.panelAGC.Visible = False
        '
        'lbAGC
        '
        Me.lbAGC.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lbAGC.ForeColor = System.Drawing.Color.White
        Me.lbAGC.Location = New System.Drawing.Point(14, 51)
        Me.lbAGC.Name = "lbAGC"
        Me.lbAGC.Size = New System.Drawing.Size(255, 30)
        Me.lbAGC.TabIndex = 0
        Me.lbAGC.Text = "AGC"
        '
        'pbAGC
        '
        Me.pbAGC.BackColor = System.Drawing.SystemColors.Control
        Me.pbAGC.Location = New System.Drawing.Point(12, 7)
        Me.pbAGC.Name = "pbAGC"
        Me.pbAGC.Size = New System.Drawing.Size(575, 43)
        Me.pbAGC.TabIndex = 1
        '
        'panelSNR
        '
        Me.panelSNR.BackColor = System.Drawing.Color.DimGray
        Me.panelSNR.Controls.Add(Me.lbSNR)
        Me.panelSNR.Controls.Add(Me.pbSNR)
        Me.panelSNR.Location = New System.Drawing.Point(40, 119)
        Me.panelSNR.Name = "panelSNR"
        Me.panelSNR.Size = New System.Drawing.Size(610, 81)
        Me.panelSNR.TabIndex = 9
        Me.panelSNR.Visible = False
        '
        'lbSNR
        '
        Me.lbSNR.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lbSNR.ForeColor = System.Drawing.Color.White
        Me.lbSNR.Location = New System.Drawing.Point(14, 52)
        Me.lbSNR.Name = "lbSNR"
        Me.lbSNR.Size = New System.Drawing.Size(255, 30)
        Me.lbSNR.TabIndex = 0
        Me.lbSNR.Text = "SNR"
        '
        'pbSNR
        '
        Me.pbSNR.BackColor = System.Drawing.SystemColors.Control
        Me.pbSNR.Location = New System.Drawing.Point(12, 7)
        Me.pbSNR.Name = "pbSNR"
        Me.pbSNR.Size = New System.Drawing.Size(575, 43)
        Me.pbSNR.TabIndex = 1
        '
        'paneldB
        '
        Me.paneldB.BackColor = System.Drawing.Color.DimGray
        Me.paneldB.Controls.Add(Me.lbdB)
        Me.paneldB.Controls.Add(Me.pbDB)
        Me.paneldB.Location = New System.Drawing.Point(40, 22)
        Me.paneldB.Name = "paneldB"
        Me.paneldB.Size = New System.Drawing.Size(610, 81)
        Me.paneldB.TabIndex = 10
        Me.paneldB.Visible = False
        '
        'lbdB
        '
        Me.lbdB.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lbdB.ForeColor = System.Drawing.Color.White
        Me.lbdB.Location = New System.Drawing.Point(14, 52)
        Me.lbdB.Name = "lbdB"
        Me.lbdB.Size = New System.Drawing.Size(255, 30)
        Me.lbdB.TabIndex = 0
        Me.lbdB.Text = "db"
        '
        'pbDB
        '
        Me.pbDB.BackColor = System.Drawing.SystemColors.Control
        Me.pbDB.Location = New System.Drawing.Point(12, 7)
        Me.pbDB.Maximum = 15
        Me.pbDB.Name = "pbDB"
        Me.pbDB.Size = New System.Drawing.Size(575, 43)
        Me.pbDB.TabIndex = 1
        '
        'txtUsername
        '
        Me.txtUsername.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtUsername.Location = New System.Drawing.Point(81, 105)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(152, 22)
        Me.txtUsername.TabIndex = 54
        Me.txtUsername.Text = "root"
        '
        'ceUsePassword
        '
        Me.ceUsePassword.BackColor = System.Drawing.Color.Black
        Me.ceUsePassword.Checked = True
        Me.ceUsePassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ceUsePassword.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.ceUsePassword.ForeColor = System.Drawing.Color.White
        Me.ceUsePassword.Location = New System.Drawing.Point(144, 172)
        Me.ceUsePassword.Name = "ceUsePassword"
        Me.ceUsePassword.Size = New System.Drawing.Size(97, 20)
        Me.ceUsePassword.TabIndex = 57
        Me.ceUsePassword.Text = " Use password"
        Me.ceUsePassword.UseVisualStyleBackColor = False
        '
        'txtAddress
        '
        Me.txtAddress.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtAddress.Location = New System.Drawing.Point(81, 74)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(152, 22)
        Me.txtAddress.TabIndex = 53
        Me.txtAddress.Text = "192.168.1.2"
        '
        'lbHTTP
        '
        Me.lbHTTP.BackColor = System.Drawing.Color.Black
        Me.lbHTTP.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lbHTTP.ForeColor = System.Drawing.Color.White
        Me.lbHTTP.Location = New System.Drawing.Point(3, 167)
        Me.lbHTTP.Name = "lbHTTP"
        Me.lbHTTP.Size = New System.Drawing.Size(73, 27)
        Me.lbHTTP.TabIndex = 58
        Me.lbHTTP.Text = "HTTP Port:"
        '
        'lbAddress
        '
        Me.lbAddress.BackColor = System.Drawing.Color.Black
        Me.lbAddress.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lbAddress.ForeColor = System.Drawing.Color.White
        Me.lbAddress.Location = New System.Drawing.Point(3, 78)
        Me.lbAddress.Name = "lbAddress"
        Me.lbAddress.Size = New System.Drawing.Size(126, 27)
        Me.lbAddress.TabIndex = 59
        Me.lbAddress.Text = "Box address:"
        '
        'txtHTTP
        '
        Me.txtHTTP.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtHTTP.Location = New System.Drawing.Point(81, 170)
        Me.txtHTTP.Name = "txtHTTP"
        Me.txtHTTP.Size = New System.Drawing.Size(47, 22)
        Me.txtHTTP.TabIndex = 56
        Me.txtHTTP.Text = "80"
        Me.txtHTTP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbUsername
        '
        Me.lbUsername.BackColor = System.Drawing.Color.Black
        Me.lbUsername.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lbUsername.ForeColor = System.Drawing.Color.White
        Me.lbUsername.Location = New System.Drawing.Point(3, 105)
        Me.lbUsername.Name = "lbUsername"
        Me.lbUsername.Size = New System.Drawing.Size(126, 27)
        Me.lbUsername.TabIndex = 60
        Me.lbUsername.Text = "Username:"
        '
        'lbPassword
        '
        Me.lbPassword.BackColor = System.Drawing.Color.Black
        Me.lbPassword.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lbPassword.ForeColor = System.Drawing.Color.White
        Me.lbPassword.Location = New System.Drawing.Point(3, 137)
        Me.lbPassword.Name = "lbPassword"
        Me.lbPassword.Size = New System.Drawing.Size(126, 23)
        Me.lbPassword.TabIndex = 61
        Me.lbPassword.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.txtPassword.Location = New System.Drawing.Point(81, 137)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(152, 22)
        Me.txtPassword.TabIndex = 55
        Me.txtPassword.Text = "dreambox"
        '
        'panelPostavke
        '
        Me.panelPostavke.BackColor = System.Drawing.Color.Black
        Me.panelPostavke.Controls.Add(Me.Panel1)
        Me.panelPostavke.Controls.Add(Me.txtPassword)
        Me.panelPostavke.Controls.Add(Me.btnRun)
        Me.panelPostavke.Controls.Add(Me.txtUsername)
        Me.panelPostavke.Controls.Add(Me.ceUsePassword)
        Me.panelPostavke.Controls.Add(Me.txtAddress)
        Me.panelPostavke.Controls.Add(Me.lbHTTP)
        Me.panelPostavke.Controls.Add(Me.lbAddress)
        Me.panelPostavke.Controls.Add(Me.txtHTTP)
        Me.panelPostavke.Controls.Add(Me.lbUsername)
        Me.panelPostavke.Controls.Add(Me.lbPassword)
        Me.panelPostavke.Location = New System.Drawing.Point(669, 21)
        Me.panelPostavke.Name = "panelPostavke"
        Me.panelPostavke.Size = New System.Drawing.Size(259, 238)
        Me.panelPostavke.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.rbE1)
        Me.Panel1.Controls.Add(Me.rbE2)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(227, 56)
        Me.Panel1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 17)
        Me.Label3.TabIndex = 65
        Me.Label3.Text = "Box type:"
        '
        'rbE1
        '
        Me.rbE1.AutoSize = True
        Me.rbE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rbE1.ForeColor = System.Drawing.Color.White
        Me.rbE1.Location = New System.Drawing.Point(11, 28)
        Me.rbE1.Name = "rbE1"
        Me.rbE1.Size = New System.Drawing.Size(78, 19)
        Me.rbE1.TabIndex = 63
        Me.rbE1.Text = "Enigma 1"
        Me.rbE1.UseVisualStyleBackColor = True
        '
        'rbE2
        '
        Me.rbE2.AutoSize = True
        Me.rbE2.Checked = True
        Me.rbE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rbE2.ForeColor = System.Drawing.Color.White
        Me.rbE2.Location = New System.Drawing.Point(105, 28)
        Me.rbE2.Name = "rbE2"
        Me.rbE2.Size = New System.Drawing.Size(78, 19)
        Me.rbE2.TabIndex = 64
        Me.rbE2.TabStop = True
        Me.rbE2.Text = "Enigma 2"
        Me.rbE2.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.BackColor = System.Drawing.Color.DimGray
        Me.btnRun.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnRun.ForeColor = System.Drawing.Color.White
        Me.btnRun.Location = New System.Drawing.Point(81, 208)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(152, 27)
        Me.btnRun.TabIndex = 62
        Me.btnRun.Text = "Connect"
        Me.btnRun.UseVisualStyleBackColor = False
        '
        'lbVerzija
        '
        Me.lbVerzija.BackColor = System.Drawing.Color.Black
        Me.lbVerzija.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lbVerzija.ForeColor = System.Drawing.Color.White
        Me.lbVerzija.LinkColor = System.Drawing.Color.White
        Me.lbVerzija.Location = New System.Drawing.Point(42, 556)
        Me.lbVerzija.Name = "lbVerzija"
        Me.lbVerzija.Size = New System.Drawing.Size(200, 19)
        Me.lbVerzija.TabIndex = 11
        Me.lbVerzija.TabStop = True
        Me.lbVerzija.Text = "Version 0.004"
        '
        'timerProvjeraSignala
        '
        Me.timerProvjeraSignala.Interval = 500
        '
        'lbKanali
        '
        Me.lbKanali.DisplayMember = "Kanal"
        Me.lbKanali.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lbKanali.ItemHeight = 14
        Me.lbKanali.Location = New System.Drawing.Point(22, 131)
        Me.lbKanali.Name = "lbKanali"
        Me.lbKanali.Size = New System.Drawing.Size(211, 130)
        Me.lbKanali.TabIndex = 13
        Me.lbKanali.ValueMember = "Referenca"
        '
        'lbSateliti
        '
        Me.lbSateliti.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lbSateliti.ItemHeight = 14
        Me.lbSateliti.Location = New System.Drawing.Point(22, 25)
        Me.lbSateliti.Name = "lbSateliti"
        Me.lbSateliti.Size = New System.Drawing.Size(211, 74)
        Me.lbSateliti.TabIndex = 12
        '
        'panelE1
        '
        Me.panelE1.BackColor = System.Drawing.Color.Black
        Me.panelE1.Controls.Add(Me.btnRunSelected)
        Me.panelE1.Controls.Add(Me.Label2)
        Me.panelE1.Controls.Add(Me.Label1)
        Me.panelE1.Controls.Add(Me.lbSateliti)
        Me.panelE1.Controls.Add(Me.lbKanali)
        Me.panelE1.Location = New System.Drawing.Point(669, 265)
        Me.panelE1.Name = "panelE1"
        Me.panelE1.Size = New System.Drawing.Size(259, 322)
        Me.panelE1.TabIndex = 14
        Me.panelE1.Visible = False
        '
        'btnRunSelected
        '
        Me.btnRunSelected.BackColor = System.Drawing.Color.DimGray
        Me.btnRunSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnRunSelected.ForeColor = System.Drawing.Color.White
        Me.btnRunSelected.Location = New System.Drawing.Point(81, 279)
        Me.btnRunSelected.Name = "btnRunSelected"
        Me.btnRunSelected.Size = New System.Drawing.Size(152, 27)
        Me.btnRunSelected.TabIndex = 63
        Me.btnRunSelected.Text = "Tune"
        Me.btnRunSelected.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(24, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 17)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Select Transponder"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(24, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 17)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Select Satellite"
        '
        'paneLock
        '
        Me.paneLock.BackColor = System.Drawing.Color.Gray
        Me.paneLock.Controls.Add(Me.ceLock)
        Me.paneLock.Controls.Add(Me.ceSYNC)
        Me.paneLock.Location = New System.Drawing.Point(39, 403)
        Me.paneLock.Name = "paneLock"
        Me.paneLock.Size = New System.Drawing.Size(610, 50)
        Me.paneLock.TabIndex = 16
        Me.paneLock.Visible = False
        '
        'ceLock
        '
        Me.ceLock.Enabled = False
        Me.ceLock.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ceLock.ForeColor = System.Drawing.Color.White
        Me.ceLock.Location = New System.Drawing.Point(45, 8)
        Me.ceLock.Name = "ceLock"
        Me.ceLock.Size = New System.Drawing.Size(90, 28)
        Me.ceLock.TabIndex = 6
        Me.ceLock.Text = "Lock"
        '
        'ceSYNC
        '
        Me.ceSYNC.Enabled = False
        Me.ceSYNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ceSYNC.ForeColor = System.Drawing.Color.White
        Me.ceSYNC.Location = New System.Drawing.Point(219, 7)
        Me.ceSYNC.Name = "ceSYNC"
        Me.ceSYNC.Size = New System.Drawing.Size(137, 34)
        Me.ceSYNC.TabIndex = 7
        Me.ceSYNC.Text = "SYNC"
        '
        'lbStatus1
        '
        Me.lbStatus1.AutoSize = True
        Me.lbStatus1.BackColor = System.Drawing.Color.Black
        Me.lbStatus1.ForeColor = System.Drawing.Color.White
        Me.lbStatus1.Location = New System.Drawing.Point(693, 587)
        Me.lbStatus1.Name = "lbStatus1"
        Me.lbStatus1.Size = New System.Drawing.Size(10, 13)
        Me.lbStatus1.TabIndex = 17
        Me.lbStatus1.Text = " "
        Me.lbStatus1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbStatus2
        '
        Me.lbStatus2.AutoSize = True
        Me.lbStatus2.BackColor = System.Drawing.Color.Black
        Me.lbStatus2.ForeColor = System.Drawing.Color.Green
        Me.lbStatus2.Location = New System.Drawing.Point(693, 587)
        Me.lbStatus2.Name = "lbStatus2"
        Me.lbStatus2.Size = New System.Drawing.Size(10, 13)
        Me.lbStatus2.TabIndex = 18
        Me.lbStatus2.Text = " "
        Me.lbStatus2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbStatus3
        '
        Me.lbStatus3.AutoSize = True
        Me.lbStatus3.BackColor = System.Drawing.Color.Black
        Me.lbStatus3.ForeColor = System.Drawing.Color.Red
        Me.lbStatus3.Location = New System.Drawing.Point(693, 587)
        Me.lbStatus3.Name = "lbStatus3"
        Me.lbStatus3.Size = New System.Drawing.Size(10, 13)
        Me.lbStatus3.TabIndex = 19
        Me.lbStatus3.Text = " "
        Me.lbStatus3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(931, 626)
        Me.Controls.Add(Me.lbStatus3)
        Me.Controls.Add(Me.lbStatus2)
        Me.Controls.Add(Me.lbStatus1)
        Me.Controls.Add(Me.paneLock)
        Me.Controls.Add(Me.panelE1)
        Me.Controls.Add(Me.lbVerzija)
        Me.Controls.Add(Me.panelPostavke)
        Me.Controls.Add(Me.panelServiceName)
        Me.Controls.Add(Me.panelBER)
        Me.Controls.Add(Me.panelAGC)
        Me.Controls.Add(Me.panelSNR)
        Me.Controls.Add(Me.paneldB)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enigma Signal Meter - Dalbetec Edition"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelServiceName.ResumeLayout(False)
        Me.panelBER.ResumeLayout(False)
        Me.panelAGC.ResumeLayout(False)
        Me.panelSNR.ResumeLayout(False)
        Me.paneldB.ResumeLayout(False)
        Me.panelPostavke.ResumeLayout(False)
        Me.panelPostavke.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panelE1.ResumeLayout(False)
        Me.paneLock.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents panelServiceName As System.Windows.Forms.Panel
    Friend WithEvents lbServiceName As System.Windows.Forms.Label
    Friend WithEvents panelBER As System.Windows.Forms.Panel
    Friend WithEvents lbBER As System.Windows.Forms.Label
    Friend WithEvents pbBER As System.Windows.Forms.ProgressBar
    Friend WithEvents panelAGC As System.Windows.Forms.Panel
    Friend WithEvents lbAGC As System.Windows.Forms.Label
    Friend WithEvents pbAGC As System.Windows.Forms.ProgressBar
    Friend WithEvents panelSNR As System.Windows.Forms.Panel
    Friend WithEvents lbSNR As System.Windows.Forms.Label
    Friend WithEvents pbSNR As System.Windows.Forms.ProgressBar
    Friend WithEvents paneldB As System.Windows.Forms.Panel
    Friend WithEvents lbdB As System.Windows.Forms.Label
    Friend WithEvents pbDB As System.Windows.Forms.ProgressBar
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents ceUsePassword As System.Windows.Forms.CheckBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lbHTTP As System.Windows.Forms.Label
    Friend WithEvents lbAddress As System.Windows.Forms.Label
    Friend WithEvents txtHTTP As System.Windows.Forms.TextBox
    Friend WithEvents lbUsername As System.Windows.Forms.Label
    Friend WithEvents lbPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents panelPostavke As System.Windows.Forms.Panel
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents lbVerzija As System.Windows.Forms.LinkLabel
    Friend WithEvents timerProvjeraSignala As System.Windows.Forms.Timer
    Friend WithEvents lbKanali As System.Windows.Forms.ListBox
    Friend WithEvents lbSateliti As System.Windows.Forms.ListBox
    Friend WithEvents panelE1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRunSelected As System.Windows.Forms.Button
    Friend WithEvents rbE1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbE2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents paneLock As System.Windows.Forms.Panel
    Friend WithEvents ceLock As System.Windows.Forms.CheckBox
    Friend WithEvents ceSYNC As System.Windows.Forms.CheckBox
    Friend WithEvents lbStatus1 As System.Windows.Forms.Label
    Friend WithEvents lbStatus2 As System.Windows.Forms.Label
    Friend WithEvents lbStatus3 As System.Windows.Forms.Label

End Class
