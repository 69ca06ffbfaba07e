<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.darsadm = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Tank_level = New System.Windows.Forms.TextBox()
        Me.Santigrad = New System.Windows.Forms.TextBox()
        Me.rtbReceived = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Analog = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Get_Distance = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Run = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.cmbPort = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.model = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.R4 = New System.Windows.Forms.TextBox()
        Me.R3 = New System.Windows.Forms.TextBox()
        Me.R2 = New System.Windows.Forms.TextBox()
        Me.R1 = New System.Windows.Forms.TextBox()
        Me.Read = New System.Windows.Forms.Button()
        Me.DD = New System.Windows.Forms.TextBox()
        Me.Write = New System.Windows.Forms.Button()
        Me.cmbBaud = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RES = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.OGR = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.OMB = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SLAVE_ADDR = New System.Windows.Forms.TextBox()
        Me.YY = New System.Windows.Forms.TextBox()
        Me.EMPTY = New System.Windows.Forms.TextBox()
        Me.MM = New System.Windows.Forms.TextBox()
        Me.FULL = New System.Windows.Forms.TextBox()
        Me.HI_DO = New System.Windows.Forms.TextBox()
        Me.LO_DO = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.darsadm)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Tank_level)
        Me.GroupBox1.Controls.Add(Me.Santigrad)
        Me.GroupBox1.Controls.Add(Me.rtbReceived)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Analog)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Get_Distance)
        Me.GroupBox1.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(308, 355)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Measurement Box"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(18, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(181, 321)
        Me.PictureBox2.TabIndex = 47
        Me.PictureBox2.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(25, 155)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 13)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "E=0000 cm"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(138, 99)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 13)
        Me.Label19.TabIndex = 45
        Me.Label19.Text = "F=0000 cm"
        '
        'darsadm
        '
        Me.darsadm.AutoSize = True
        Me.darsadm.Location = New System.Drawing.Point(97, 238)
        Me.darsadm.Name = "darsadm"
        Me.darsadm.Size = New System.Drawing.Size(21, 13)
        Me.darsadm.TabIndex = 44
        Me.darsadm.Text = "0%"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(243, 209)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(18, 13)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "°C"
        '
        'Tank_level
        '
        Me.Tank_level.BackColor = System.Drawing.SystemColors.Control
        Me.Tank_level.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Tank_level.Location = New System.Drawing.Point(225, 176)
        Me.Tank_level.Name = "Tank_level"
        Me.Tank_level.ReadOnly = True
        Me.Tank_level.Size = New System.Drawing.Size(57, 20)
        Me.Tank_level.TabIndex = 38
        Me.Tank_level.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Santigrad
        '
        Me.Santigrad.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Santigrad.Location = New System.Drawing.Point(225, 225)
        Me.Santigrad.Name = "Santigrad"
        Me.Santigrad.ReadOnly = True
        Me.Santigrad.Size = New System.Drawing.Size(57, 20)
        Me.Santigrad.TabIndex = 40
        Me.Santigrad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rtbReceived
        '
        Me.rtbReceived.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.rtbReceived.Location = New System.Drawing.Point(225, 274)
        Me.rtbReceived.MaxLength = 200
        Me.rtbReceived.Name = "rtbReceived"
        Me.rtbReceived.ReadOnly = True
        Me.rtbReceived.Size = New System.Drawing.Size(57, 20)
        Me.rtbReceived.TabIndex = 1
        Me.rtbReceived.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(231, 111)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(46, 13)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "4-20 mA"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(229, 258)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "Distance"
        '
        'Analog
        '
        Me.Analog.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Analog.Location = New System.Drawing.Point(225, 127)
        Me.Analog.Name = "Analog"
        Me.Analog.ReadOnly = True
        Me.Analog.Size = New System.Drawing.Size(57, 20)
        Me.Analog.TabIndex = 36
        Me.Analog.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(223, 160)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 13)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "Tank Level"
        '
        'Get_Distance
        '
        Me.Get_Distance.Location = New System.Drawing.Point(214, 311)
        Me.Get_Distance.Name = "Get_Distance"
        Me.Get_Distance.Size = New System.Drawing.Size(79, 24)
        Me.Get_Distance.TabIndex = 35
        Me.Get_Distance.Text = "Get Level"
        Me.Get_Distance.UseVisualStyleBackColor = True
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape3, Me.LineShape1, Me.RectangleShape3, Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(302, 336)
        Me.ShapeContainer1.TabIndex = 43
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape3
        '
        Me.LineShape3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.LineShape3.BorderWidth = 2
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 60
        Me.LineShape3.X2 = 83
        Me.LineShape3.Y1 = 154
        Me.LineShape3.Y2 = 250
        '
        'LineShape1
        '
        Me.LineShape1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.LineShape1.BorderWidth = 2
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 83
        Me.LineShape1.X2 = 60
        Me.LineShape1.Y1 = 40
        Me.LineShape1.Y2 = 136
        '
        'RectangleShape3
        '
        Me.RectangleShape3.FillColor = System.Drawing.SystemColors.ControlLightLight
        Me.RectangleShape3.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.RectangleShape3.Location = New System.Drawing.Point(83, 39)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(50, 56)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.FillColor = System.Drawing.SystemColors.ControlLightLight
        Me.RectangleShape2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.RectangleShape2.Location = New System.Drawing.Point(83, 39)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(50, 213)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.FillColor = System.Drawing.SystemColors.Highlight
        Me.RectangleShape1.FillGradientColor = System.Drawing.Color.LightSkyBlue
        Me.RectangleShape1.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.RectangleShape1.Location = New System.Drawing.Point(83, 39)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(50, 212)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(18, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(182, 322)
        Me.PictureBox1.TabIndex = 42
        Me.PictureBox1.TabStop = False
        '
        'Run
        '
        Me.Run.Location = New System.Drawing.Point(176, 240)
        Me.Run.Name = "Run"
        Me.Run.Size = New System.Drawing.Size(79, 24)
        Me.Run.TabIndex = 37
        Me.Run.Text = "Run"
        Me.Run.UseVisualStyleBackColor = True
        '
        'SerialPort1
        '
        Me.SerialPort1.DtrEnable = True
        Me.SerialPort1.RtsEnable = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.btnConnect)
        Me.GroupBox3.Controls.Add(Me.cmbPort)
        Me.GroupBox3.Location = New System.Drawing.Point(340, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(279, 60)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "PC Connection"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Com Port:"
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(176, 20)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(79, 24)
        Me.btnConnect.TabIndex = 14
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'cmbPort
        '
        Me.cmbPort.FormattingEnabled = True
        Me.cmbPort.Location = New System.Drawing.Point(86, 22)
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.Size = New System.Drawing.Size(63, 21)
        Me.cmbPort.TabIndex = 13
        Me.cmbPort.Text = "COM1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(196, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Model:"
        '
        'model
        '
        Me.model.FormattingEnabled = True
        Me.model.Items.AddRange(New Object() {"UCL-87", "UCL-90", "UCL-95", "", "URF-87", "URF-90", "URF-95", "URF-97", "", "ULP-600", "", "USH-I-52", "USH-I-54", "", "USH-D-52", "USH-D-54"})
        Me.model.Location = New System.Drawing.Point(176, 111)
        Me.model.Name = "model"
        Me.model.Size = New System.Drawing.Size(79, 21)
        Me.model.TabIndex = 16
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.R4)
        Me.GroupBox4.Controls.Add(Me.R3)
        Me.GroupBox4.Controls.Add(Me.R2)
        Me.GroupBox4.Controls.Add(Me.R1)
        Me.GroupBox4.Controls.Add(Me.Run)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Read)
        Me.GroupBox4.Controls.Add(Me.model)
        Me.GroupBox4.Controls.Add(Me.DD)
        Me.GroupBox4.Controls.Add(Me.Write)
        Me.GroupBox4.Controls.Add(Me.cmbBaud)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.RES)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.OGR)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.OMB)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.SLAVE_ADDR)
        Me.GroupBox4.Controls.Add(Me.YY)
        Me.GroupBox4.Controls.Add(Me.EMPTY)
        Me.GroupBox4.Controls.Add(Me.MM)
        Me.GroupBox4.Controls.Add(Me.FULL)
        Me.GroupBox4.Controls.Add(Me.HI_DO)
        Me.GroupBox4.Controls.Add(Me.LO_DO)
        Me.GroupBox4.Location = New System.Drawing.Point(340, 83)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(279, 284)
        Me.GroupBox4.TabIndex = 38
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Setup Parameter"
        '
        'R4
        '
        Me.R4.Location = New System.Drawing.Point(126, 242)
        Me.R4.Name = "R4"
        Me.R4.ReadOnly = True
        Me.R4.Size = New System.Drawing.Size(23, 20)
        Me.R4.TabIndex = 68
        Me.R4.Text = "cm"
        Me.R4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'R3
        '
        Me.R3.Location = New System.Drawing.Point(126, 216)
        Me.R3.Name = "R3"
        Me.R3.ReadOnly = True
        Me.R3.Size = New System.Drawing.Size(23, 20)
        Me.R3.TabIndex = 67
        Me.R3.Text = "cm"
        Me.R3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'R2
        '
        Me.R2.Location = New System.Drawing.Point(126, 190)
        Me.R2.Name = "R2"
        Me.R2.ReadOnly = True
        Me.R2.Size = New System.Drawing.Size(23, 20)
        Me.R2.TabIndex = 66
        Me.R2.Text = "cm"
        Me.R2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'R1
        '
        Me.R1.Location = New System.Drawing.Point(126, 164)
        Me.R1.Name = "R1"
        Me.R1.ReadOnly = True
        Me.R1.Size = New System.Drawing.Size(23, 20)
        Me.R1.TabIndex = 65
        Me.R1.Text = "cm"
        Me.R1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Read
        '
        Me.Read.Location = New System.Drawing.Point(176, 28)
        Me.Read.Name = "Read"
        Me.Read.Size = New System.Drawing.Size(79, 24)
        Me.Read.TabIndex = 64
        Me.Read.Text = "Read"
        Me.Read.UseVisualStyleBackColor = True
        '
        'DD
        '
        Me.DD.Location = New System.Drawing.Point(220, 138)
        Me.DD.MaxLength = 3
        Me.DD.Name = "DD"
        Me.DD.Size = New System.Drawing.Size(35, 20)
        Me.DD.TabIndex = 52
        Me.DD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DD.Visible = False
        '
        'Write
        '
        Me.Write.Location = New System.Drawing.Point(176, 60)
        Me.Write.Name = "Write"
        Me.Write.Size = New System.Drawing.Size(79, 24)
        Me.Write.TabIndex = 63
        Me.Write.Text = "Write"
        Me.Write.UseVisualStyleBackColor = True
        '
        'cmbBaud
        '
        Me.cmbBaud.FormattingEnabled = True
        Me.cmbBaud.Items.AddRange(New Object() {"9600", "19200", "38400", "57600", "115200"})
        Me.cmbBaud.Location = New System.Drawing.Point(86, 30)
        Me.cmbBaud.Name = "cmbBaud"
        Me.cmbBaud.Size = New System.Drawing.Size(63, 21)
        Me.cmbBaud.TabIndex = 39
        Me.cmbBaud.Text = "9600"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(173, 193)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 62
        Me.Label14.Text = "YY /:"
        Me.Label14.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Baud Rate:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(173, 167)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 61
        Me.Label13.Text = "MM /:"
        Me.Label13.Visible = False
        '
        'RES
        '
        Me.RES.FormattingEnabled = True
        Me.RES.Items.AddRange(New Object() {"cm", "mm"})
        Me.RES.Location = New System.Drawing.Point(86, 57)
        Me.RES.Name = "RES"
        Me.RES.Size = New System.Drawing.Size(63, 21)
        Me.RES.TabIndex = 41
        Me.RES.Text = "cm"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(173, 141)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "DD /:"
        Me.Label12.Visible = False
        '
        'OGR
        '
        Me.OGR.FormattingEnabled = True
        Me.OGR.Items.AddRange(New Object() {"High", "Medium", "Low"})
        Me.OGR.Location = New System.Drawing.Point(86, 84)
        Me.OGR.Name = "OGR"
        Me.OGR.Size = New System.Drawing.Size(63, 21)
        Me.OGR.TabIndex = 42
        Me.OGR.Text = "Low"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 245)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 59
        Me.Label11.Text = "Lo (SW):"
        '
        'OMB
        '
        Me.OMB.FormattingEnabled = True
        Me.OMB.Items.AddRange(New Object() {"Wide", "Middle", "Narrow"})
        Me.OMB.Location = New System.Drawing.Point(86, 111)
        Me.OMB.Name = "OMB"
        Me.OMB.Size = New System.Drawing.Size(63, 21)
        Me.OMB.TabIndex = 43
        Me.OMB.Text = "Narrow"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 219)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Hi (SW):"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "RES:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 193)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 13)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "F (Full):"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "OGR:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 167)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "E (Empty):"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "OMB:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Slave Addr:"
        '
        'SLAVE_ADDR
        '
        Me.SLAVE_ADDR.Location = New System.Drawing.Point(86, 138)
        Me.SLAVE_ADDR.MaxLength = 3
        Me.SLAVE_ADDR.Name = "SLAVE_ADDR"
        Me.SLAVE_ADDR.Size = New System.Drawing.Size(63, 20)
        Me.SLAVE_ADDR.TabIndex = 47
        '
        'YY
        '
        Me.YY.Location = New System.Drawing.Point(220, 190)
        Me.YY.MaxLength = 3
        Me.YY.Name = "YY"
        Me.YY.Size = New System.Drawing.Size(35, 20)
        Me.YY.TabIndex = 54
        Me.YY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.YY.Visible = False
        '
        'EMPTY
        '
        Me.EMPTY.Location = New System.Drawing.Point(86, 164)
        Me.EMPTY.MaxLength = 5
        Me.EMPTY.Name = "EMPTY"
        Me.EMPTY.Size = New System.Drawing.Size(39, 20)
        Me.EMPTY.TabIndex = 48
        '
        'MM
        '
        Me.MM.Location = New System.Drawing.Point(220, 164)
        Me.MM.MaxLength = 3
        Me.MM.Name = "MM"
        Me.MM.Size = New System.Drawing.Size(35, 20)
        Me.MM.TabIndex = 53
        Me.MM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MM.Visible = False
        '
        'FULL
        '
        Me.FULL.Location = New System.Drawing.Point(86, 190)
        Me.FULL.MaxLength = 5
        Me.FULL.Name = "FULL"
        Me.FULL.Size = New System.Drawing.Size(39, 20)
        Me.FULL.TabIndex = 49
        '
        'HI_DO
        '
        Me.HI_DO.Location = New System.Drawing.Point(86, 216)
        Me.HI_DO.MaxLength = 5
        Me.HI_DO.Name = "HI_DO"
        Me.HI_DO.Size = New System.Drawing.Size(39, 20)
        Me.HI_DO.TabIndex = 50
        '
        'LO_DO
        '
        Me.LO_DO.Location = New System.Drawing.Point(86, 242)
        Me.LO_DO.MaxLength = 5
        Me.LO_DO.Name = "LO_DO"
        Me.LO_DO.Size = New System.Drawing.Size(39, 20)
        Me.LO_DO.TabIndex = 51
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(278, 387)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(75, 13)
        Me.Label21.TabIndex = 39
        Me.Label21.Text = "www.sensors-maker.example"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(145, 370)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(343, 13)
        Me.Label22.TabIndex = 40
        Me.Label22.Text = "TORMETO, Company Manufacturer of Ultrasonic Level Measurement Sensors"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 409)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "TORMETO Ultrasonic Sensor Program V.10"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rtbReceived As System.Windows.Forms.TextBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Santigrad As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Tank_level As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Analog As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Get_Distance As System.Windows.Forms.Button
    Friend WithEvents Run As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents cmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents model As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Read As System.Windows.Forms.Button
    Friend WithEvents DD As System.Windows.Forms.TextBox
    Friend WithEvents Write As System.Windows.Forms.Button
    Friend WithEvents cmbBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RES As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents OGR As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents OMB As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SLAVE_ADDR As System.Windows.Forms.TextBox
    Friend WithEvents YY As System.Windows.Forms.TextBox
    Friend WithEvents EMPTY As System.Windows.Forms.TextBox
    Friend WithEvents MM As System.Windows.Forms.TextBox
    Friend WithEvents FULL As System.Windows.Forms.TextBox
    Friend WithEvents HI_DO As System.Windows.Forms.TextBox
    Friend WithEvents LO_DO As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents darsadm As System.Windows.Forms.Label
    Friend WithEvents RectangleShape3 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents R4 As System.Windows.Forms.TextBox
    Friend WithEvents R3 As System.Windows.Forms.TextBox
    Friend WithEvents R2 As System.Windows.Forms.TextBox
    Friend WithEvents R1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

End Class
