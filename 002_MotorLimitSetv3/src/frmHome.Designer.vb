Partial Class frmHome
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.RBILT3 = New System.Windows.Forms.RadioButton
        Me.RBILT2 = New System.Windows.Forms.RadioButton
        Me.rbAD = New System.Windows.Forms.RadioButton
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.lblCD = New System.Windows.Forms.Label
        Me.lblError = New System.Windows.Forms.Label
        Me.mnuCom = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(components)
        Me.portsCB = New System.Windows.Forms.ComboBox
        Me.frm1 = New System.Windows.Forms.GroupBox
        Me.t4 = New System.Windows.Forms.TextBox
        Me.t5 = New System.Windows.Forms.TextBox
        Me.t3 = New System.Windows.Forms.TextBox
        Me.t2 = New System.Windows.Forms.TextBox
        Me.t1 = New System.Windows.Forms.TextBox
        Me.c1 = New System.Windows.Forms.CheckBox
        Me.rb4 = New System.Windows.Forms.RadioButton
        Me.rb3 = New System.Windows.Forms.RadioButton
        Me.rb2 = New System.Windows.Forms.RadioButton
        Me.rb1 = New System.Windows.Forms.RadioButton
        Me.cbOR1 = New System.Windows.Forms.ComboBox
        Me.cbOH1 = New System.Windows.Forms.ComboBox
        Me.cbOP1 = New System.Windows.Forms.ComboBox
        Me.frm2 = New System.Windows.Forms.GroupBox
        Me.t9 = New System.Windows.Forms.TextBox
        Me.t10 = New System.Windows.Forms.TextBox
        Me.c2 = New System.Windows.Forms.CheckBox
        Me.rb8 = New System.Windows.Forms.RadioButton
        Me.rb7 = New System.Windows.Forms.RadioButton
        Me.rb6 = New System.Windows.Forms.RadioButton
        Me.rb5 = New System.Windows.Forms.RadioButton
        Me.t8 = New System.Windows.Forms.TextBox
        Me.t7 = New System.Windows.Forms.TextBox
        Me.t6 = New System.Windows.Forms.TextBox
        Me.cbOR2 = New System.Windows.Forms.ComboBox
        Me.cbOH2 = New System.Windows.Forms.ComboBox
        Me.cbOP2 = New System.Windows.Forms.ComboBox
        Me.frm3 = New System.Windows.Forms.GroupBox
        Me.t14 = New System.Windows.Forms.TextBox
        Me.t15 = New System.Windows.Forms.TextBox
        Me.c3 = New System.Windows.Forms.CheckBox
        Me.rb12 = New System.Windows.Forms.RadioButton
        Me.rb11 = New System.Windows.Forms.RadioButton
        Me.rb10 = New System.Windows.Forms.RadioButton
        Me.rb9 = New System.Windows.Forms.RadioButton
        Me.t13 = New System.Windows.Forms.TextBox
        Me.t12 = New System.Windows.Forms.TextBox
        Me.t11 = New System.Windows.Forms.TextBox
        Me.cbOR3 = New System.Windows.Forms.ComboBox
        Me.cbOH3 = New System.Windows.Forms.ComboBox
        Me.cbOP3 = New System.Windows.Forms.ComboBox
        Me.frm4 = New System.Windows.Forms.GroupBox
        Me.t19 = New System.Windows.Forms.TextBox
        Me.t20 = New System.Windows.Forms.TextBox
        Me.c4 = New System.Windows.Forms.CheckBox
        Me.rb16 = New System.Windows.Forms.RadioButton
        Me.rb15 = New System.Windows.Forms.RadioButton
        Me.rb14 = New System.Windows.Forms.RadioButton
        Me.rb13 = New System.Windows.Forms.RadioButton
        Me.t18 = New System.Windows.Forms.TextBox
        Me.t17 = New System.Windows.Forms.TextBox
        Me.t16 = New System.Windows.Forms.TextBox
        Me.cbOR4 = New System.Windows.Forms.ComboBox
        Me.cbOH4 = New System.Windows.Forms.ComboBox
        Me.cbOP4 = New System.Windows.Forms.ComboBox
        Me.frm5 = New System.Windows.Forms.GroupBox
        Me.t24 = New System.Windows.Forms.TextBox
        Me.t25 = New System.Windows.Forms.TextBox
        Me.c5 = New System.Windows.Forms.CheckBox
        Me.rb20 = New System.Windows.Forms.RadioButton
        Me.rb19 = New System.Windows.Forms.RadioButton
        Me.rb18 = New System.Windows.Forms.RadioButton
        Me.rb17 = New System.Windows.Forms.RadioButton
        Me.t23 = New System.Windows.Forms.TextBox
        Me.t22 = New System.Windows.Forms.TextBox
        Me.t21 = New System.Windows.Forms.TextBox
        Me.cbOR5 = New System.Windows.Forms.ComboBox
        Me.cbOH5 = New System.Windows.Forms.ComboBox
        Me.cbOP5 = New System.Windows.Forms.ComboBox
        Me.frm6 = New System.Windows.Forms.GroupBox
        Me.t29 = New System.Windows.Forms.TextBox
        Me.t30 = New System.Windows.Forms.TextBox
        Me.c6 = New System.Windows.Forms.CheckBox
        Me.rb24 = New System.Windows.Forms.RadioButton
        Me.rb23 = New System.Windows.Forms.RadioButton
        Me.rb22 = New System.Windows.Forms.RadioButton
        Me.rb21 = New System.Windows.Forms.RadioButton
        Me.t28 = New System.Windows.Forms.TextBox
        Me.t27 = New System.Windows.Forms.TextBox
        Me.t26 = New System.Windows.Forms.TextBox
        Me.cbOR6 = New System.Windows.Forms.ComboBox
        Me.cbOH6 = New System.Windows.Forms.ComboBox
        Me.cbOP6 = New System.Windows.Forms.ComboBox
        Me.frm7 = New System.Windows.Forms.GroupBox
        Me.t34 = New System.Windows.Forms.TextBox
        Me.t35 = New System.Windows.Forms.TextBox
        Me.c7 = New System.Windows.Forms.CheckBox
        Me.rb28 = New System.Windows.Forms.RadioButton
        Me.rb27 = New System.Windows.Forms.RadioButton
        Me.rb26 = New System.Windows.Forms.RadioButton
        Me.rb25 = New System.Windows.Forms.RadioButton
        Me.t33 = New System.Windows.Forms.TextBox
        Me.t32 = New System.Windows.Forms.TextBox
        Me.t31 = New System.Windows.Forms.TextBox
        Me.cbOR7 = New System.Windows.Forms.ComboBox
        Me.cbOH7 = New System.Windows.Forms.ComboBox
        Me.cbOP7 = New System.Windows.Forms.ComboBox
        Me.frm8 = New System.Windows.Forms.GroupBox
        Me.t39 = New System.Windows.Forms.TextBox
        Me.t40 = New System.Windows.Forms.TextBox
        Me.c8 = New System.Windows.Forms.CheckBox
        Me.rb32 = New System.Windows.Forms.RadioButton
        Me.rb31 = New System.Windows.Forms.RadioButton
        Me.rb30 = New System.Windows.Forms.RadioButton
        Me.rb29 = New System.Windows.Forms.RadioButton
        Me.t38 = New System.Windows.Forms.TextBox
        Me.t37 = New System.Windows.Forms.TextBox
        Me.t36 = New System.Windows.Forms.TextBox
        Me.cbOR8 = New System.Windows.Forms.ComboBox
        Me.cbOH8 = New System.Windows.Forms.ComboBox
        Me.cbOP8 = New System.Windows.Forms.ComboBox
        Me.lblEPu = New System.Windows.Forms.Label
        Me.frmCONFIG = New System.Windows.Forms.GroupBox
        Me.lblFM = New System.Windows.Forms.Label
        Me.cmdSGA = New System.Windows.Forms.Button
        Me.txtADDR = New System.Windows.Forms.TextBox
        Me.cmdIMP = New System.Windows.Forms.Button
        Me.cmdSAVE = New System.Windows.Forms.Button
        Me.cmdKEYPAD = New System.Windows.Forms.Button
        Me.cmdCLR = New System.Windows.Forms.Button
        Me.txtFM = New System.Windows.Forms.TextBox
        Me.lblFIRM = New System.Windows.Forms.Label
        Me.L1 = New System.Windows.Forms.Label
        Me.txtPP = New System.Windows.Forms.TextBox
        Me.csw = New System.Windows.Forms.CheckBox
        Me.cmdGET = New System.Windows.Forms.Button
        Me.cmdSET = New System.Windows.Forms.Button
        Me.cmdCONNECT = New System.Windows.Forms.Button
        Me.tmrSW_ADDR = New System.Windows.Forms.Timer(components)
        Me.tmrPB1 = New System.Windows.Forms.Timer(components)
        Me.tmrPB2 = New System.Windows.Forms.Timer(components)
        Me.tmrPB3 = New System.Windows.Forms.Timer(components)
        Me.tmrPB4 = New System.Windows.Forms.Timer(components)
        Me.tmrPB5 = New System.Windows.Forms.Timer(components)
        Me.tmrPB6 = New System.Windows.Forms.Timer(components)
        Me.tmrPB7 = New System.Windows.Forms.Timer(components)
        Me.tmrPB8 = New System.Windows.Forms.Timer(components)
        Me.tmrSGA = New System.Windows.Forms.Timer(components)
        CType(Me.mnuCom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm1.SuspendLayout()
        Me.frm2.SuspendLayout()
        Me.frm3.SuspendLayout()
        Me.frm4.SuspendLayout()
        Me.frm5.SuspendLayout()
        Me.frm6.SuspendLayout()
        Me.frm7.SuspendLayout()
        Me.frm8.SuspendLayout()
        Me.frmCONFIG.SuspendLayout()
        Me.SuspendLayout()
        'RBILT3
        Me.RBILT3.AutoSize = True
        Me.RBILT3.Checked = True
        Me.RBILT3.Location = New System.Drawing.Point(172, 41)
        Me.RBILT3.Name = "RBILT3"
        Me.RBILT3.Size = New System.Drawing.Size(81, 18)
        Me.RBILT3.TabIndex = 4
        Me.RBILT3.TabStop = True
        Me.RBILT3.Text = "SDN RS485"
        Me.ToolTip1.SetToolTip(Me.RBILT3, "SDN RS485: For installations using Sydera's Sonesse and Ultra Quiet RS485 motor r" & _
                "anges.")
        Me.RBILT3.UseVisualStyleBackColor = True
        'RBILT2
        Me.RBILT2.AutoSize = True
        Me.RBILT2.Location = New System.Drawing.Point(172, 64)
        Me.RBILT2.Name = "RBILT2"
        Me.RBILT2.Size = New System.Drawing.Size(96, 18)
        Me.RBILT2.TabIndex = 5
        Me.RBILT2.Text = "ILT2 & Animeo IP"
        Me.ToolTip1.SetToolTip(Me.RBILT2, "Legacy ILT2: For installtions using Sydera's ILT2 motor range.")
        Me.RBILT2.UseVisualStyleBackColor = True
        'rbAD
        Me.rbAD.AutoSize = True
        Me.rbAD.Location = New System.Drawing.Point(172, 88)
        Me.rbAD.Name = "rbAD"
        Me.rbAD.Size = New System.Drawing.Size(98, 18)
        Me.rbAD.TabIndex = 200
        Me.rbAD.Text = "Animeo Default"
        Me.ToolTip1.SetToolTip(Me.rbAD, "Legacy ILT2: For installtions using Sydera's ILT2 motor range.")
        Me.rbAD.UseVisualStyleBackColor = True
        'MainMenu1
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(1276, 24)
        Me.MainMenu1.TabIndex = 0
        'lblCD
        Me.lblCD.BackColor = System.Drawing.SystemColors.Control
        Me.lblCD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCD.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCD.Location = New System.Drawing.Point(198, 10)
        Me.lblCD.Name = "lblCD"
        Me.lblCD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCD.Size = New System.Drawing.Size(292, 17)
        Me.lblCD.TabIndex = 105
        Me.lblCD.Text = "L"
        'lblError
        Me.lblError.BackColor = System.Drawing.SystemColors.Control
        Me.lblError.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblError.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(520, 155)
        Me.lblError.Name = "lblError"
        Me.lblError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblError.Size = New System.Drawing.Size(397, 17)
        Me.lblError.TabIndex = 2
        Me.lblError.Text = "-"
        'portsCB
        Me.portsCB.FormattingEnabled = True
        Me.portsCB.Location = New System.Drawing.Point(20, 5)
        Me.portsCB.Name = "portsCB"
        Me.portsCB.Size = New System.Drawing.Size(65, 22)
        Me.portsCB.Sorted = True
        Me.portsCB.TabIndex = 0
        Me.portsCB.Text = "Ports"
        'frm1
        Me.frm1.Controls.Add(Me.t4)
        Me.frm1.Controls.Add(Me.t5)
        Me.frm1.Controls.Add(Me.t3)
        Me.frm1.Controls.Add(Me.t2)
        Me.frm1.Controls.Add(Me.t1)
        Me.frm1.Controls.Add(Me.c1)
        Me.frm1.Controls.Add(Me.rb4)
        Me.frm1.Controls.Add(Me.rb3)
        Me.frm1.Controls.Add(Me.rb2)
        Me.frm1.Controls.Add(Me.rb1)
        Me.frm1.Controls.Add(Me.cbOR1)
        Me.frm1.Controls.Add(Me.cbOH1)
        Me.frm1.Controls.Add(Me.cbOP1)
        Me.frm1.Enabled = False
        Me.frm1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm1.ForeColor = System.Drawing.Color.Black
        Me.frm1.Location = New System.Drawing.Point(12, 180)
        Me.frm1.Name = "frm1"
        Me.frm1.Size = New System.Drawing.Size(200, 174)
        Me.frm1.TabIndex = 2
        Me.frm1.TabStop = False
        Me.frm1.Text = "Switch, DC #1"
        't4
        Me.t4.AcceptsReturn = True
        Me.t4.BackColor = System.Drawing.SystemColors.Window
        Me.t4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t4.Location = New System.Drawing.Point(145, 140)
        Me.t4.MaxLength = 3
        Me.t4.Name = "t4"
        Me.t4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t4.Size = New System.Drawing.Size(40, 20)
        Me.t4.TabIndex = 12
        Me.t4.TabStop = False
        Me.t4.Text = "Priority"
        Me.t4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t4.Visible = False
        't5
        Me.t5.AcceptsReturn = True
        Me.t5.BackColor = System.Drawing.SystemColors.Window
        Me.t5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t5.Location = New System.Drawing.Point(82, 140)
        Me.t5.MaxLength = 6
        Me.t5.Name = "t5"
        Me.t5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t5.Size = New System.Drawing.Size(50, 20)
        Me.t5.TabIndex = 11
        Me.t5.TabStop = False
        Me.t5.Text = "Address"
        Me.t5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t5.Visible = False
        't3
        Me.t3.AcceptsReturn = True
        Me.t3.BackColor = System.Drawing.SystemColors.Window
        Me.t3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t3.Location = New System.Drawing.Point(145, 69)
        Me.t3.MaxLength = 5
        Me.t3.Name = "t3"
        Me.t3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t3.Size = New System.Drawing.Size(40, 20)
        Me.t3.TabIndex = 5
        Me.t3.TabStop = False
        Me.t3.Text = "1"
        Me.t3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t3.Visible = False
        't2
        Me.t2.AcceptsReturn = True
        Me.t2.BackColor = System.Drawing.SystemColors.Window
        Me.t2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t2.Location = New System.Drawing.Point(145, 44)
        Me.t2.MaxLength = 5
        Me.t2.Name = "t2"
        Me.t2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t2.Size = New System.Drawing.Size(40, 20)
        Me.t2.TabIndex = 4
        Me.t2.TabStop = False
        Me.t2.Text = "1"
        Me.t2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t2.Visible = False
        't1
        Me.t1.AcceptsReturn = True
        Me.t1.BackColor = System.Drawing.SystemColors.Window
        Me.t1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t1.Location = New System.Drawing.Point(145, 19)
        Me.t1.MaxLength = 5
        Me.t1.Name = "t1"
        Me.t1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t1.Size = New System.Drawing.Size(40, 20)
        Me.t1.TabIndex = 3
        Me.t1.TabStop = False
        Me.t1.Text = "1"
        Me.t1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t1.Visible = False
        'c1
        Me.c1.AutoSize = True
        Me.c1.Location = New System.Drawing.Point(6, 142)
        Me.c1.Name = "c1"
        Me.c1.Size = New System.Drawing.Size(75, 18)
        Me.c1.TabIndex = 8
        Me.c1.Text = "Sequence"
        Me.c1.UseVisualStyleBackColor = True
        'rb4
        Me.rb4.AutoSize = True
        Me.rb4.Location = New System.Drawing.Point(94, 118)
        Me.rb4.Name = "rb4"
        Me.rb4.Size = New System.Drawing.Size(94, 18)
        Me.rb4.TabIndex = 10
        Me.rb4.Text = "Specific Motor"
        Me.rb4.UseVisualStyleBackColor = True
        'rb3
        Me.rb3.AutoSize = True
        Me.rb3.Location = New System.Drawing.Point(6, 118)
        Me.rb3.Name = "rb3"
        Me.rb3.Size = New System.Drawing.Size(66, 18)
        Me.rb3.TabIndex = 7
        Me.rb3.Text = "Motor All"
        Me.rb3.UseVisualStyleBackColor = True
        'rb2
        Me.rb2.AutoSize = True
        Me.rb2.Location = New System.Drawing.Point(94, 98)
        Me.rb2.Name = "rb2"
        Me.rb2.Size = New System.Drawing.Size(97, 18)
        Me.rb2.TabIndex = 9
        Me.rb2.Text = "Specific Group"
        Me.rb2.UseVisualStyleBackColor = True
        'rb1
        Me.rb1.AutoSize = True
        Me.rb1.Checked = True
        Me.rb1.Location = New System.Drawing.Point(6, 98)
        Me.rb1.Name = "rb1"
        Me.rb1.Size = New System.Drawing.Size(69, 18)
        Me.rb1.TabIndex = 6
        Me.rb1.TabStop = True
        Me.rb1.Text = "Group All"
        Me.rb1.UseVisualStyleBackColor = True
        'cbOR1
        Me.cbOR1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOR1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOR1.FormattingEnabled = True
        Me.cbOR1.Location = New System.Drawing.Point(5, 69)
        Me.cbOR1.MaxDropDownItems = 16
        Me.cbOR1.Name = "cbOR1"
        Me.cbOR1.Size = New System.Drawing.Size(129, 23)
        Me.cbOR1.TabIndex = 2
        'cbOH1
        Me.cbOH1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOH1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOH1.FormattingEnabled = True
        Me.cbOH1.Location = New System.Drawing.Point(5, 43)
        Me.cbOH1.MaxDropDownItems = 16
        Me.cbOH1.Name = "cbOH1"
        Me.cbOH1.Size = New System.Drawing.Size(129, 23)
        Me.cbOH1.TabIndex = 1
        'cbOP1
        Me.cbOP1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOP1.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOP1.FormattingEnabled = True
        Me.cbOP1.Location = New System.Drawing.Point(5, 17)
        Me.cbOP1.MaxDropDownItems = 16
        Me.cbOP1.Name = "cbOP1"
        Me.cbOP1.Size = New System.Drawing.Size(129, 23)
        Me.cbOP1.TabIndex = 0
        'frm2
        Me.frm2.Controls.Add(Me.t9)
        Me.frm2.Controls.Add(Me.t10)
        Me.frm2.Controls.Add(Me.c2)
        Me.frm2.Controls.Add(Me.rb8)
        Me.frm2.Controls.Add(Me.rb7)
        Me.frm2.Controls.Add(Me.rb6)
        Me.frm2.Controls.Add(Me.rb5)
        Me.frm2.Controls.Add(Me.t8)
        Me.frm2.Controls.Add(Me.t7)
        Me.frm2.Controls.Add(Me.t6)
        Me.frm2.Controls.Add(Me.cbOR2)
        Me.frm2.Controls.Add(Me.cbOH2)
        Me.frm2.Controls.Add(Me.cbOP2)
        Me.frm2.Enabled = False
        Me.frm2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm2.ForeColor = System.Drawing.Color.Black
        Me.frm2.Location = New System.Drawing.Point(223, 180)
        Me.frm2.Name = "frm2"
        Me.frm2.Size = New System.Drawing.Size(200, 174)
        Me.frm2.TabIndex = 3
        Me.frm2.TabStop = False
        Me.frm2.Text = "Switch, DC #2"
        't9
        Me.t9.AcceptsReturn = True
        Me.t9.BackColor = System.Drawing.SystemColors.Window
        Me.t9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t9.Location = New System.Drawing.Point(143, 140)
        Me.t9.MaxLength = 3
        Me.t9.Name = "t9"
        Me.t9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t9.Size = New System.Drawing.Size(40, 20)
        Me.t9.TabIndex = 12
        Me.t9.TabStop = False
        Me.t9.Text = "Priority"
        Me.t9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t9.Visible = False
        't10
        Me.t10.AcceptsReturn = True
        Me.t10.BackColor = System.Drawing.SystemColors.Window
        Me.t10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t10.Location = New System.Drawing.Point(89, 140)
        Me.t10.MaxLength = 6
        Me.t10.Name = "t10"
        Me.t10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t10.Size = New System.Drawing.Size(50, 20)
        Me.t10.TabIndex = 11
        Me.t10.TabStop = False
        Me.t10.Text = "Address"
        Me.t10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t10.Visible = False
        'c2
        Me.c2.AutoSize = True
        Me.c2.Location = New System.Drawing.Point(6, 142)
        Me.c2.Name = "c2"
        Me.c2.Size = New System.Drawing.Size(75, 18)
        Me.c2.TabIndex = 8
        Me.c2.Text = "Sequence"
        Me.c2.UseVisualStyleBackColor = True
        'rb8
        Me.rb8.AutoSize = True
        Me.rb8.Location = New System.Drawing.Point(94, 118)
        Me.rb8.Name = "rb8"
        Me.rb8.Size = New System.Drawing.Size(94, 18)
        Me.rb8.TabIndex = 10
        Me.rb8.Text = "Specific Motor"
        Me.rb8.UseVisualStyleBackColor = True
        'rb7
        Me.rb7.AutoSize = True
        Me.rb7.Location = New System.Drawing.Point(6, 118)
        Me.rb7.Name = "rb7"
        Me.rb7.Size = New System.Drawing.Size(66, 18)
        Me.rb7.TabIndex = 7
        Me.rb7.Text = "Motor All"
        Me.rb7.UseVisualStyleBackColor = True
        'rb6
        Me.rb6.AutoSize = True
        Me.rb6.Location = New System.Drawing.Point(94, 98)
        Me.rb6.Name = "rb6"
        Me.rb6.Size = New System.Drawing.Size(97, 18)
        Me.rb6.TabIndex = 9
        Me.rb6.Text = "Specific Group"
        Me.rb6.UseVisualStyleBackColor = True
        'rb5
        Me.rb5.AutoSize = True
        Me.rb5.Checked = True
        Me.rb5.Location = New System.Drawing.Point(6, 98)
        Me.rb5.Name = "rb5"
        Me.rb5.Size = New System.Drawing.Size(69, 18)
        Me.rb5.TabIndex = 6
        Me.rb5.TabStop = True
        Me.rb5.Text = "Group All"
        Me.rb5.UseVisualStyleBackColor = True
        't8
        Me.t8.AcceptsReturn = True
        Me.t8.BackColor = System.Drawing.SystemColors.Window
        Me.t8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t8.Location = New System.Drawing.Point(143, 69)
        Me.t8.MaxLength = 5
        Me.t8.Name = "t8"
        Me.t8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t8.Size = New System.Drawing.Size(40, 20)
        Me.t8.TabIndex = 5
        Me.t8.TabStop = False
        Me.t8.Text = "2"
        Me.t8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t8.Visible = False
        't7
        Me.t7.AcceptsReturn = True
        Me.t7.BackColor = System.Drawing.SystemColors.Window
        Me.t7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t7.Location = New System.Drawing.Point(143, 44)
        Me.t7.MaxLength = 5
        Me.t7.Name = "t7"
        Me.t7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t7.Size = New System.Drawing.Size(40, 20)
        Me.t7.TabIndex = 4
        Me.t7.TabStop = False
        Me.t7.Text = "2"
        Me.t7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t7.Visible = False
        't6
        Me.t6.AcceptsReturn = True
        Me.t6.BackColor = System.Drawing.SystemColors.Window
        Me.t6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t6.Location = New System.Drawing.Point(143, 19)
        Me.t6.MaxLength = 5
        Me.t6.Name = "t6"
        Me.t6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t6.Size = New System.Drawing.Size(40, 20)
        Me.t6.TabIndex = 3
        Me.t6.TabStop = False
        Me.t6.Text = "2"
        Me.t6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t6.Visible = False
        'cbOR2
        Me.cbOR2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOR2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOR2.FormattingEnabled = True
        Me.cbOR2.Location = New System.Drawing.Point(5, 69)
        Me.cbOR2.MaxDropDownItems = 16
        Me.cbOR2.Name = "cbOR2"
        Me.cbOR2.Size = New System.Drawing.Size(129, 23)
        Me.cbOR2.TabIndex = 2
        'cbOH2
        Me.cbOH2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOH2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOH2.FormattingEnabled = True
        Me.cbOH2.Location = New System.Drawing.Point(5, 43)
        Me.cbOH2.MaxDropDownItems = 16
        Me.cbOH2.Name = "cbOH2"
        Me.cbOH2.Size = New System.Drawing.Size(129, 23)
        Me.cbOH2.TabIndex = 1
        'cbOP2
        Me.cbOP2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOP2.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOP2.FormattingEnabled = True
        Me.cbOP2.Location = New System.Drawing.Point(5, 17)
        Me.cbOP2.MaxDropDownItems = 16
        Me.cbOP2.Name = "cbOP2"
        Me.cbOP2.Size = New System.Drawing.Size(129, 23)
        Me.cbOP2.TabIndex = 0
        'frm3
        Me.frm3.Controls.Add(Me.t14)
        Me.frm3.Controls.Add(Me.t15)
        Me.frm3.Controls.Add(Me.c3)
        Me.frm3.Controls.Add(Me.rb12)
        Me.frm3.Controls.Add(Me.rb11)
        Me.frm3.Controls.Add(Me.rb10)
        Me.frm3.Controls.Add(Me.rb9)
        Me.frm3.Controls.Add(Me.t13)
        Me.frm3.Controls.Add(Me.t12)
        Me.frm3.Controls.Add(Me.t11)
        Me.frm3.Controls.Add(Me.cbOR3)
        Me.frm3.Controls.Add(Me.cbOH3)
        Me.frm3.Controls.Add(Me.cbOP3)
        Me.frm3.Enabled = False
        Me.frm3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm3.ForeColor = System.Drawing.Color.Black
        Me.frm3.Location = New System.Drawing.Point(434, 180)
        Me.frm3.Name = "frm3"
        Me.frm3.Size = New System.Drawing.Size(200, 174)
        Me.frm3.TabIndex = 0
        Me.frm3.TabStop = False
        Me.frm3.Text = "Switch, DC #3"
        't14
        Me.t14.AcceptsReturn = True
        Me.t14.BackColor = System.Drawing.SystemColors.Window
        Me.t14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t14.Location = New System.Drawing.Point(143, 140)
        Me.t14.MaxLength = 3
        Me.t14.Name = "t14"
        Me.t14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t14.Size = New System.Drawing.Size(40, 20)
        Me.t14.TabIndex = 12
        Me.t14.TabStop = False
        Me.t14.Text = "Priority"
        Me.t14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t14.Visible = False
        't15
        Me.t15.AcceptsReturn = True
        Me.t15.BackColor = System.Drawing.SystemColors.Window
        Me.t15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t15.Location = New System.Drawing.Point(89, 140)
        Me.t15.MaxLength = 6
        Me.t15.Name = "t15"
        Me.t15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t15.Size = New System.Drawing.Size(50, 20)
        Me.t15.TabIndex = 11
        Me.t15.TabStop = False
        Me.t15.Text = "Address"
        Me.t15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t15.Visible = False
        'c3
        Me.c3.AutoSize = True
        Me.c3.Location = New System.Drawing.Point(6, 142)
        Me.c3.Name = "c3"
        Me.c3.Size = New System.Drawing.Size(75, 18)
        Me.c3.TabIndex = 8
        Me.c3.Text = "Sequence"
        Me.c3.UseVisualStyleBackColor = True
        'rb12
        Me.rb12.AutoSize = True
        Me.rb12.Location = New System.Drawing.Point(94, 118)
        Me.rb12.Name = "rb12"
        Me.rb12.Size = New System.Drawing.Size(94, 18)
        Me.rb12.TabIndex = 10
        Me.rb12.Text = "Specific Motor"
        Me.rb12.UseVisualStyleBackColor = True
        'rb11
        Me.rb11.AutoSize = True
        Me.rb11.Location = New System.Drawing.Point(6, 118)
        Me.rb11.Name = "rb11"
        Me.rb11.Size = New System.Drawing.Size(66, 18)
        Me.rb11.TabIndex = 7
        Me.rb11.Text = "Motor All"
        Me.rb11.UseVisualStyleBackColor = True
        'rb10
        Me.rb10.AutoSize = True
        Me.rb10.Location = New System.Drawing.Point(94, 98)
        Me.rb10.Name = "rb10"
        Me.rb10.Size = New System.Drawing.Size(97, 18)
        Me.rb10.TabIndex = 9
        Me.rb10.Text = "Specific Group"
        Me.rb10.UseVisualStyleBackColor = True
        'rb9
        Me.rb9.AutoSize = True
        Me.rb9.Checked = True
        Me.rb9.Location = New System.Drawing.Point(6, 98)
        Me.rb9.Name = "rb9"
        Me.rb9.Size = New System.Drawing.Size(69, 18)
        Me.rb9.TabIndex = 6
        Me.rb9.TabStop = True
        Me.rb9.Text = "Group All"
        Me.rb9.UseVisualStyleBackColor = True
        't13
        Me.t13.AcceptsReturn = True
        Me.t13.BackColor = System.Drawing.SystemColors.Window
        Me.t13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t13.Location = New System.Drawing.Point(143, 69)
        Me.t13.MaxLength = 5
        Me.t13.Name = "t13"
        Me.t13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t13.Size = New System.Drawing.Size(40, 20)
        Me.t13.TabIndex = 5
        Me.t13.TabStop = False
        Me.t13.Text = "3"
        Me.t13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t13.Visible = False
        't12
        Me.t12.AcceptsReturn = True
        Me.t12.BackColor = System.Drawing.SystemColors.Window
        Me.t12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t12.Location = New System.Drawing.Point(143, 44)
        Me.t12.MaxLength = 5
        Me.t12.Name = "t12"
        Me.t12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t12.Size = New System.Drawing.Size(40, 20)
        Me.t12.TabIndex = 4
        Me.t12.TabStop = False
        Me.t12.Text = "3"
        Me.t12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t12.Visible = False
        't11
        Me.t11.AcceptsReturn = True
        Me.t11.BackColor = System.Drawing.SystemColors.Window
        Me.t11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t11.Location = New System.Drawing.Point(143, 19)
        Me.t11.MaxLength = 5
        Me.t11.Name = "t11"
        Me.t11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t11.Size = New System.Drawing.Size(40, 20)
        Me.t11.TabIndex = 3
        Me.t11.TabStop = False
        Me.t11.Text = "3"
        Me.t11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t11.Visible = False
        'cbOR3
        Me.cbOR3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOR3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOR3.FormattingEnabled = True
        Me.cbOR3.Location = New System.Drawing.Point(5, 69)
        Me.cbOR3.MaxDropDownItems = 16
        Me.cbOR3.Name = "cbOR3"
        Me.cbOR3.Size = New System.Drawing.Size(129, 23)
        Me.cbOR3.TabIndex = 2
        'cbOH3
        Me.cbOH3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOH3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOH3.FormattingEnabled = True
        Me.cbOH3.Location = New System.Drawing.Point(5, 43)
        Me.cbOH3.MaxDropDownItems = 16
        Me.cbOH3.Name = "cbOH3"
        Me.cbOH3.Size = New System.Drawing.Size(129, 23)
        Me.cbOH3.TabIndex = 1
        'cbOP3
        Me.cbOP3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOP3.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOP3.FormattingEnabled = True
        Me.cbOP3.Location = New System.Drawing.Point(5, 17)
        Me.cbOP3.MaxDropDownItems = 16
        Me.cbOP3.Name = "cbOP3"
        Me.cbOP3.Size = New System.Drawing.Size(129, 23)
        Me.cbOP3.TabIndex = 0
        'frm4
        Me.frm4.Controls.Add(Me.t19)
        Me.frm4.Controls.Add(Me.t20)
        Me.frm4.Controls.Add(Me.c4)
        Me.frm4.Controls.Add(Me.rb16)
        Me.frm4.Controls.Add(Me.rb15)
        Me.frm4.Controls.Add(Me.rb14)
        Me.frm4.Controls.Add(Me.rb13)
        Me.frm4.Controls.Add(Me.t18)
        Me.frm4.Controls.Add(Me.t17)
        Me.frm4.Controls.Add(Me.t16)
        Me.frm4.Controls.Add(Me.cbOR4)
        Me.frm4.Controls.Add(Me.cbOH4)
        Me.frm4.Controls.Add(Me.cbOP4)
        Me.frm4.Enabled = False
        Me.frm4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm4.ForeColor = System.Drawing.Color.Black
        Me.frm4.Location = New System.Drawing.Point(640, 180)
        Me.frm4.Name = "frm4"
        Me.frm4.Size = New System.Drawing.Size(200, 174)
        Me.frm4.TabIndex = 5
        Me.frm4.TabStop = False
        Me.frm4.Text = "Switch, DC #4"
        't19
        Me.t19.AcceptsReturn = True
        Me.t19.BackColor = System.Drawing.SystemColors.Window
        Me.t19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t19.Location = New System.Drawing.Point(143, 140)
        Me.t19.MaxLength = 3
        Me.t19.Name = "t19"
        Me.t19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t19.Size = New System.Drawing.Size(40, 20)
        Me.t19.TabIndex = 12
        Me.t19.TabStop = False
        Me.t19.Text = "Priority"
        Me.t19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t19.Visible = False
        't20
        Me.t20.AcceptsReturn = True
        Me.t20.BackColor = System.Drawing.SystemColors.Window
        Me.t20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t20.Location = New System.Drawing.Point(89, 140)
        Me.t20.MaxLength = 6
        Me.t20.Name = "t20"
        Me.t20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t20.Size = New System.Drawing.Size(50, 20)
        Me.t20.TabIndex = 11
        Me.t20.TabStop = False
        Me.t20.Text = "Address"
        Me.t20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t20.Visible = False
        'c4
        Me.c4.AutoSize = True
        Me.c4.Location = New System.Drawing.Point(6, 142)
        Me.c4.Name = "c4"
        Me.c4.Size = New System.Drawing.Size(75, 18)
        Me.c4.TabIndex = 8
        Me.c4.Text = "Sequence"
        Me.c4.UseVisualStyleBackColor = True
        'rb16
        Me.rb16.AutoSize = True
        Me.rb16.Location = New System.Drawing.Point(94, 118)
        Me.rb16.Name = "rb16"
        Me.rb16.Size = New System.Drawing.Size(94, 18)
        Me.rb16.TabIndex = 10
        Me.rb16.Text = "Specific Motor"
        Me.rb16.UseVisualStyleBackColor = True
        'rb15
        Me.rb15.AutoSize = True
        Me.rb15.Location = New System.Drawing.Point(6, 118)
        Me.rb15.Name = "rb15"
        Me.rb15.Size = New System.Drawing.Size(66, 18)
        Me.rb15.TabIndex = 7
        Me.rb15.Text = "Motor All"
        Me.rb15.UseVisualStyleBackColor = True
        'rb14
        Me.rb14.AutoSize = True
        Me.rb14.Location = New System.Drawing.Point(94, 98)
        Me.rb14.Name = "rb14"
        Me.rb14.Size = New System.Drawing.Size(97, 18)
        Me.rb14.TabIndex = 9
        Me.rb14.Text = "Specific Group"
        Me.rb14.UseVisualStyleBackColor = True
        'rb13
        Me.rb13.AutoSize = True
        Me.rb13.Checked = True
        Me.rb13.Location = New System.Drawing.Point(6, 98)
        Me.rb13.Name = "rb13"
        Me.rb13.Size = New System.Drawing.Size(69, 18)
        Me.rb13.TabIndex = 6
        Me.rb13.TabStop = True
        Me.rb13.Text = "Group All"
        Me.rb13.UseVisualStyleBackColor = True
        't18
        Me.t18.AcceptsReturn = True
        Me.t18.BackColor = System.Drawing.SystemColors.Window
        Me.t18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t18.Location = New System.Drawing.Point(143, 69)
        Me.t18.MaxLength = 5
        Me.t18.Name = "t18"
        Me.t18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t18.Size = New System.Drawing.Size(40, 20)
        Me.t18.TabIndex = 5
        Me.t18.TabStop = False
        Me.t18.Text = "4"
        Me.t18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t18.Visible = False
        't17
        Me.t17.AcceptsReturn = True
        Me.t17.BackColor = System.Drawing.SystemColors.Window
        Me.t17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t17.Location = New System.Drawing.Point(143, 44)
        Me.t17.MaxLength = 5
        Me.t17.Name = "t17"
        Me.t17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t17.Size = New System.Drawing.Size(40, 20)
        Me.t17.TabIndex = 4
        Me.t17.TabStop = False
        Me.t17.Text = "4"
        Me.t17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t17.Visible = False
        't16
        Me.t16.AcceptsReturn = True
        Me.t16.BackColor = System.Drawing.SystemColors.Window
        Me.t16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t16.Location = New System.Drawing.Point(143, 19)
        Me.t16.MaxLength = 5
        Me.t16.Name = "t16"
        Me.t16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t16.Size = New System.Drawing.Size(40, 20)
        Me.t16.TabIndex = 3
        Me.t16.TabStop = False
        Me.t16.Text = "4"
        Me.t16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t16.Visible = False
        'cbOR4
        Me.cbOR4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOR4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOR4.FormattingEnabled = True
        Me.cbOR4.Location = New System.Drawing.Point(5, 69)
        Me.cbOR4.MaxDropDownItems = 16
        Me.cbOR4.Name = "cbOR4"
        Me.cbOR4.Size = New System.Drawing.Size(129, 23)
        Me.cbOR4.TabIndex = 2
        'cbOH4
        Me.cbOH4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOH4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOH4.FormattingEnabled = True
        Me.cbOH4.Location = New System.Drawing.Point(5, 43)
        Me.cbOH4.MaxDropDownItems = 16
        Me.cbOH4.Name = "cbOH4"
        Me.cbOH4.Size = New System.Drawing.Size(129, 23)
        Me.cbOH4.TabIndex = 1
        'cbOP4
        Me.cbOP4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOP4.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOP4.FormattingEnabled = True
        Me.cbOP4.Location = New System.Drawing.Point(5, 17)
        Me.cbOP4.MaxDropDownItems = 16
        Me.cbOP4.Name = "cbOP4"
        Me.cbOP4.Size = New System.Drawing.Size(129, 23)
        Me.cbOP4.TabIndex = 0
        'frm5
        Me.frm5.Controls.Add(Me.t24)
        Me.frm5.Controls.Add(Me.t25)
        Me.frm5.Controls.Add(Me.c5)
        Me.frm5.Controls.Add(Me.rb20)
        Me.frm5.Controls.Add(Me.rb19)
        Me.frm5.Controls.Add(Me.rb18)
        Me.frm5.Controls.Add(Me.rb17)
        Me.frm5.Controls.Add(Me.t23)
        Me.frm5.Controls.Add(Me.t22)
        Me.frm5.Controls.Add(Me.t21)
        Me.frm5.Controls.Add(Me.cbOR5)
        Me.frm5.Controls.Add(Me.cbOH5)
        Me.frm5.Controls.Add(Me.cbOP5)
        Me.frm5.Enabled = False
        Me.frm5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm5.ForeColor = System.Drawing.Color.Black
        Me.frm5.Location = New System.Drawing.Point(12, 365)
        Me.frm5.Name = "frm5"
        Me.frm5.Size = New System.Drawing.Size(200, 166)
        Me.frm5.TabIndex = 6
        Me.frm5.TabStop = False
        Me.frm5.Text = "Switch, DC #5"
        't24
        Me.t24.AcceptsReturn = True
        Me.t24.BackColor = System.Drawing.SystemColors.Window
        Me.t24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t24.Location = New System.Drawing.Point(143, 140)
        Me.t24.MaxLength = 3
        Me.t24.Name = "t24"
        Me.t24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t24.Size = New System.Drawing.Size(40, 20)
        Me.t24.TabIndex = 12
        Me.t24.TabStop = False
        Me.t24.Text = "Priority"
        Me.t24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t24.Visible = False
        't25
        Me.t25.AcceptsReturn = True
        Me.t25.BackColor = System.Drawing.SystemColors.Window
        Me.t25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t25.Location = New System.Drawing.Point(89, 140)
        Me.t25.MaxLength = 6
        Me.t25.Name = "t25"
        Me.t25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t25.Size = New System.Drawing.Size(50, 20)
        Me.t25.TabIndex = 11
        Me.t25.TabStop = False
        Me.t25.Text = "Address"
        Me.t25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t25.Visible = False
        'c5
        Me.c5.AutoSize = True
        Me.c5.Location = New System.Drawing.Point(6, 142)
        Me.c5.Name = "c5"
        Me.c5.Size = New System.Drawing.Size(75, 18)
        Me.c5.TabIndex = 8
        Me.c5.Text = "Sequence"
        Me.c5.UseVisualStyleBackColor = True
        'rb20
        Me.rb20.AutoSize = True
        Me.rb20.Location = New System.Drawing.Point(94, 118)
        Me.rb20.Name = "rb20"
        Me.rb20.Size = New System.Drawing.Size(94, 18)
        Me.rb20.TabIndex = 10
        Me.rb20.Text = "Specific Motor"
        Me.rb20.UseVisualStyleBackColor = True
        'rb19
        Me.rb19.AutoSize = True
        Me.rb19.Location = New System.Drawing.Point(6, 118)
        Me.rb19.Name = "rb19"
        Me.rb19.Size = New System.Drawing.Size(66, 18)
        Me.rb19.TabIndex = 7
        Me.rb19.Text = "Motor All"
        Me.rb19.UseVisualStyleBackColor = True
        'rb18
        Me.rb18.AutoSize = True
        Me.rb18.Location = New System.Drawing.Point(94, 98)
        Me.rb18.Name = "rb18"
        Me.rb18.Size = New System.Drawing.Size(97, 18)
        Me.rb18.TabIndex = 9
        Me.rb18.Text = "Specific Group"
        Me.rb18.UseVisualStyleBackColor = True
        'rb17
        Me.rb17.AutoSize = True
        Me.rb17.Checked = True
        Me.rb17.Location = New System.Drawing.Point(6, 98)
        Me.rb17.Name = "rb17"
        Me.rb17.Size = New System.Drawing.Size(69, 18)
        Me.rb17.TabIndex = 6
        Me.rb17.TabStop = True
        Me.rb17.Text = "Group All"
        Me.rb17.UseVisualStyleBackColor = True
        't23
        Me.t23.AcceptsReturn = True
        Me.t23.BackColor = System.Drawing.SystemColors.Window
        Me.t23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t23.Location = New System.Drawing.Point(143, 69)
        Me.t23.MaxLength = 5
        Me.t23.Name = "t23"
        Me.t23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t23.Size = New System.Drawing.Size(40, 20)
        Me.t23.TabIndex = 5
        Me.t23.TabStop = False
        Me.t23.Text = "5"
        Me.t23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t23.Visible = False
        't22
        Me.t22.AcceptsReturn = True
        Me.t22.BackColor = System.Drawing.SystemColors.Window
        Me.t22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t22.Location = New System.Drawing.Point(143, 44)
        Me.t22.MaxLength = 5
        Me.t22.Name = "t22"
        Me.t22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t22.Size = New System.Drawing.Size(40, 20)
        Me.t22.TabIndex = 4
        Me.t22.TabStop = False
        Me.t22.Text = "5"
        Me.t22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t22.Visible = False
        't21
        Me.t21.AcceptsReturn = True
        Me.t21.BackColor = System.Drawing.SystemColors.Window
        Me.t21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t21.Location = New System.Drawing.Point(143, 19)
        Me.t21.MaxLength = 5
        Me.t21.Name = "t21"
        Me.t21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t21.Size = New System.Drawing.Size(40, 20)
        Me.t21.TabIndex = 3
        Me.t21.TabStop = False
        Me.t21.Text = "5"
        Me.t21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t21.Visible = False
        'cbOR5
        Me.cbOR5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOR5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOR5.FormattingEnabled = True
        Me.cbOR5.Location = New System.Drawing.Point(5, 69)
        Me.cbOR5.MaxDropDownItems = 16
        Me.cbOR5.Name = "cbOR5"
        Me.cbOR5.Size = New System.Drawing.Size(129, 23)
        Me.cbOR5.TabIndex = 2
        'cbOH5
        Me.cbOH5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOH5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOH5.FormattingEnabled = True
        Me.cbOH5.Location = New System.Drawing.Point(5, 43)
        Me.cbOH5.MaxDropDownItems = 16
        Me.cbOH5.Name = "cbOH5"
        Me.cbOH5.Size = New System.Drawing.Size(129, 23)
        Me.cbOH5.TabIndex = 1
        'cbOP5
        Me.cbOP5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOP5.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOP5.FormattingEnabled = True
        Me.cbOP5.Location = New System.Drawing.Point(5, 17)
        Me.cbOP5.MaxDropDownItems = 16
        Me.cbOP5.Name = "cbOP5"
        Me.cbOP5.Size = New System.Drawing.Size(129, 23)
        Me.cbOP5.TabIndex = 0
        'frm6
        Me.frm6.Controls.Add(Me.t29)
        Me.frm6.Controls.Add(Me.t30)
        Me.frm6.Controls.Add(Me.c6)
        Me.frm6.Controls.Add(Me.rb24)
        Me.frm6.Controls.Add(Me.rb23)
        Me.frm6.Controls.Add(Me.rb22)
        Me.frm6.Controls.Add(Me.rb21)
        Me.frm6.Controls.Add(Me.t28)
        Me.frm6.Controls.Add(Me.t27)
        Me.frm6.Controls.Add(Me.t26)
        Me.frm6.Controls.Add(Me.cbOR6)
        Me.frm6.Controls.Add(Me.cbOH6)
        Me.frm6.Controls.Add(Me.cbOP6)
        Me.frm6.Enabled = False
        Me.frm6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm6.ForeColor = System.Drawing.Color.Black
        Me.frm6.Location = New System.Drawing.Point(223, 365)
        Me.frm6.Name = "frm6"
        Me.frm6.Size = New System.Drawing.Size(200, 166)
        Me.frm6.TabIndex = 7
        Me.frm6.TabStop = False
        Me.frm6.Text = "Switch, DC #6"
        't29
        Me.t29.AcceptsReturn = True
        Me.t29.BackColor = System.Drawing.SystemColors.Window
        Me.t29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t29.Location = New System.Drawing.Point(143, 140)
        Me.t29.MaxLength = 3
        Me.t29.Name = "t29"
        Me.t29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t29.Size = New System.Drawing.Size(40, 20)
        Me.t29.TabIndex = 12
        Me.t29.TabStop = False
        Me.t29.Text = "Priority"
        Me.t29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t29.Visible = False
        't30
        Me.t30.AcceptsReturn = True
        Me.t30.BackColor = System.Drawing.SystemColors.Window
        Me.t30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t30.Location = New System.Drawing.Point(89, 140)
        Me.t30.MaxLength = 6
        Me.t30.Name = "t30"
        Me.t30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t30.Size = New System.Drawing.Size(50, 20)
        Me.t30.TabIndex = 11
        Me.t30.TabStop = False
        Me.t30.Text = "Address"
        Me.t30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t30.Visible = False
        'c6
        Me.c6.AutoSize = True
        Me.c6.Location = New System.Drawing.Point(6, 142)
        Me.c6.Name = "c6"
        Me.c6.Size = New System.Drawing.Size(75, 18)
        Me.c6.TabIndex = 8
        Me.c6.Text = "Sequence"
        Me.c6.UseVisualStyleBackColor = True
        'rb24
        Me.rb24.AutoSize = True
        Me.rb24.Location = New System.Drawing.Point(94, 118)
        Me.rb24.Name = "rb24"
        Me.rb24.Size = New System.Drawing.Size(94, 18)
        Me.rb24.TabIndex = 10
        Me.rb24.Text = "Specific Motor"
        Me.rb24.UseVisualStyleBackColor = True
        'rb23
        Me.rb23.AutoSize = True
        Me.rb23.Location = New System.Drawing.Point(6, 118)
        Me.rb23.Name = "rb23"
        Me.rb23.Size = New System.Drawing.Size(66, 18)
        Me.rb23.TabIndex = 7
        Me.rb23.Text = "Motor All"
        Me.rb23.UseVisualStyleBackColor = True
        'rb22
        Me.rb22.AutoSize = True
        Me.rb22.Location = New System.Drawing.Point(94, 98)
        Me.rb22.Name = "rb22"
        Me.rb22.Size = New System.Drawing.Size(97, 18)
        Me.rb22.TabIndex = 9
        Me.rb22.Text = "Specific Group"
        Me.rb22.UseVisualStyleBackColor = True
        'rb21
        Me.rb21.AutoSize = True
        Me.rb21.Checked = True
        Me.rb21.Location = New System.Drawing.Point(6, 98)
        Me.rb21.Name = "rb21"
        Me.rb21.Size = New System.Drawing.Size(69, 18)
        Me.rb21.TabIndex = 6
        Me.rb21.TabStop = True
        Me.rb21.Text = "Group All"
        Me.rb21.UseVisualStyleBackColor = True
        't28
        Me.t28.AcceptsReturn = True
        Me.t28.BackColor = System.Drawing.SystemColors.Window
        Me.t28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t28.Location = New System.Drawing.Point(143, 69)
        Me.t28.MaxLength = 5
        Me.t28.Name = "t28"
        Me.t28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t28.Size = New System.Drawing.Size(40, 20)
        Me.t28.TabIndex = 5
        Me.t28.TabStop = False
        Me.t28.Text = "6"
        Me.t28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t28.Visible = False
        't27
        Me.t27.AcceptsReturn = True
        Me.t27.BackColor = System.Drawing.SystemColors.Window
        Me.t27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t27.Location = New System.Drawing.Point(143, 44)
        Me.t27.MaxLength = 5
        Me.t27.Name = "t27"
        Me.t27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t27.Size = New System.Drawing.Size(40, 20)
        Me.t27.TabIndex = 4
        Me.t27.TabStop = False
        Me.t27.Text = "6"
        Me.t27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t27.Visible = False
        't26
        Me.t26.AcceptsReturn = True
        Me.t26.BackColor = System.Drawing.SystemColors.Window
        Me.t26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t26.Location = New System.Drawing.Point(143, 19)
        Me.t26.MaxLength = 5
        Me.t26.Name = "t26"
        Me.t26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t26.Size = New System.Drawing.Size(40, 20)
        Me.t26.TabIndex = 3
        Me.t26.TabStop = False
        Me.t26.Text = "6"
        Me.t26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t26.Visible = False
        'cbOR6
        Me.cbOR6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOR6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOR6.FormattingEnabled = True
        Me.cbOR6.Location = New System.Drawing.Point(5, 69)
        Me.cbOR6.MaxDropDownItems = 16
        Me.cbOR6.Name = "cbOR6"
        Me.cbOR6.Size = New System.Drawing.Size(129, 23)
        Me.cbOR6.TabIndex = 2
        'cbOH6
        Me.cbOH6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOH6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOH6.FormattingEnabled = True
        Me.cbOH6.Location = New System.Drawing.Point(5, 43)
        Me.cbOH6.MaxDropDownItems = 16
        Me.cbOH6.Name = "cbOH6"
        Me.cbOH6.Size = New System.Drawing.Size(129, 23)
        Me.cbOH6.TabIndex = 1
        'cbOP6
        Me.cbOP6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOP6.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOP6.FormattingEnabled = True
        Me.cbOP6.Location = New System.Drawing.Point(5, 17)
        Me.cbOP6.MaxDropDownItems = 16
        Me.cbOP6.Name = "cbOP6"
        Me.cbOP6.Size = New System.Drawing.Size(129, 23)
        Me.cbOP6.TabIndex = 0
        'frm7
        Me.frm7.Controls.Add(Me.t34)
        Me.frm7.Controls.Add(Me.t35)
        Me.frm7.Controls.Add(Me.c7)
        Me.frm7.Controls.Add(Me.rb28)
        Me.frm7.Controls.Add(Me.rb27)
        Me.frm7.Controls.Add(Me.rb26)
        Me.frm7.Controls.Add(Me.rb25)
        Me.frm7.Controls.Add(Me.t33)
        Me.frm7.Controls.Add(Me.t32)
        Me.frm7.Controls.Add(Me.t31)
        Me.frm7.Controls.Add(Me.cbOR7)
        Me.frm7.Controls.Add(Me.cbOH7)
        Me.frm7.Controls.Add(Me.cbOP7)
        Me.frm7.Enabled = False
        Me.frm7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm7.ForeColor = System.Drawing.Color.Black
        Me.frm7.Location = New System.Drawing.Point(434, 365)
        Me.frm7.Name = "frm7"
        Me.frm7.Size = New System.Drawing.Size(200, 166)
        Me.frm7.TabIndex = 8
        Me.frm7.TabStop = False
        Me.frm7.Text = "DC #7"
        't34
        Me.t34.AcceptsReturn = True
        Me.t34.BackColor = System.Drawing.SystemColors.Window
        Me.t34.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t34.Location = New System.Drawing.Point(143, 140)
        Me.t34.MaxLength = 3
        Me.t34.Name = "t34"
        Me.t34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t34.Size = New System.Drawing.Size(40, 20)
        Me.t34.TabIndex = 12
        Me.t34.TabStop = False
        Me.t34.Text = "Priority"
        Me.t34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t34.Visible = False
        't35
        Me.t35.AcceptsReturn = True
        Me.t35.BackColor = System.Drawing.SystemColors.Window
        Me.t35.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t35.Location = New System.Drawing.Point(89, 140)
        Me.t35.MaxLength = 6
        Me.t35.Name = "t35"
        Me.t35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t35.Size = New System.Drawing.Size(50, 20)
        Me.t35.TabIndex = 11
        Me.t35.TabStop = False
        Me.t35.Text = "Address"
        Me.t35.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t35.Visible = False
        'c7
        Me.c7.AutoSize = True
        Me.c7.Location = New System.Drawing.Point(6, 142)
        Me.c7.Name = "c7"
        Me.c7.Size = New System.Drawing.Size(75, 18)
        Me.c7.TabIndex = 8
        Me.c7.Text = "Sequence"
        Me.c7.UseVisualStyleBackColor = True
        'rb28
        Me.rb28.AutoSize = True
        Me.rb28.Location = New System.Drawing.Point(94, 118)
        Me.rb28.Name = "rb28"
        Me.rb28.Size = New System.Drawing.Size(94, 18)
        Me.rb28.TabIndex = 10
        Me.rb28.Text = "Specific Motor"
        Me.rb28.UseVisualStyleBackColor = True
        'rb27
        Me.rb27.AutoSize = True
        Me.rb27.Location = New System.Drawing.Point(6, 118)
        Me.rb27.Name = "rb27"
        Me.rb27.Size = New System.Drawing.Size(66, 18)
        Me.rb27.TabIndex = 7
        Me.rb27.Text = "Motor All"
        Me.rb27.UseVisualStyleBackColor = True
        'rb26
        Me.rb26.AutoSize = True
        Me.rb26.Location = New System.Drawing.Point(94, 98)
        Me.rb26.Name = "rb26"
        Me.rb26.Size = New System.Drawing.Size(97, 18)
        Me.rb26.TabIndex = 9
        Me.rb26.Text = "Specific Group"
        Me.rb26.UseVisualStyleBackColor = True
        'rb25
        Me.rb25.AutoSize = True
        Me.rb25.Checked = True
        Me.rb25.Location = New System.Drawing.Point(6, 98)
        Me.rb25.Name = "rb25"
        Me.rb25.Size = New System.Drawing.Size(69, 18)
        Me.rb25.TabIndex = 6
        Me.rb25.TabStop = True
        Me.rb25.Text = "Group All"
        Me.rb25.UseVisualStyleBackColor = True
        't33
        Me.t33.AcceptsReturn = True
        Me.t33.BackColor = System.Drawing.SystemColors.Window
        Me.t33.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t33.Location = New System.Drawing.Point(143, 69)
        Me.t33.MaxLength = 5
        Me.t33.Name = "t33"
        Me.t33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t33.Size = New System.Drawing.Size(40, 20)
        Me.t33.TabIndex = 5
        Me.t33.TabStop = False
        Me.t33.Text = "7"
        Me.t33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t33.Visible = False
        't32
        Me.t32.AcceptsReturn = True
        Me.t32.BackColor = System.Drawing.SystemColors.Window
        Me.t32.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t32.Location = New System.Drawing.Point(143, 44)
        Me.t32.MaxLength = 5
        Me.t32.Name = "t32"
        Me.t32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t32.Size = New System.Drawing.Size(40, 20)
        Me.t32.TabIndex = 4
        Me.t32.TabStop = False
        Me.t32.Text = "7"
        Me.t32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t32.Visible = False
        't31
        Me.t31.AcceptsReturn = True
        Me.t31.BackColor = System.Drawing.SystemColors.Window
        Me.t31.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t31.Location = New System.Drawing.Point(143, 19)
        Me.t31.MaxLength = 5
        Me.t31.Name = "t31"
        Me.t31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t31.Size = New System.Drawing.Size(40, 20)
        Me.t31.TabIndex = 3
        Me.t31.TabStop = False
        Me.t31.Text = "7"
        Me.t31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t31.Visible = False
        'cbOR7
        Me.cbOR7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOR7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOR7.FormattingEnabled = True
        Me.cbOR7.Location = New System.Drawing.Point(5, 69)
        Me.cbOR7.MaxDropDownItems = 16
        Me.cbOR7.Name = "cbOR7"
        Me.cbOR7.Size = New System.Drawing.Size(129, 23)
        Me.cbOR7.TabIndex = 2
        'cbOH7
        Me.cbOH7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOH7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOH7.FormattingEnabled = True
        Me.cbOH7.Location = New System.Drawing.Point(5, 43)
        Me.cbOH7.MaxDropDownItems = 16
        Me.cbOH7.Name = "cbOH7"
        Me.cbOH7.Size = New System.Drawing.Size(129, 23)
        Me.cbOH7.TabIndex = 1
        'cbOP7
        Me.cbOP7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOP7.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOP7.FormattingEnabled = True
        Me.cbOP7.Location = New System.Drawing.Point(5, 17)
        Me.cbOP7.MaxDropDownItems = 16
        Me.cbOP7.Name = "cbOP7"
        Me.cbOP7.Size = New System.Drawing.Size(129, 23)
        Me.cbOP7.TabIndex = 0
        'frm8
        Me.frm8.Controls.Add(Me.t39)
        Me.frm8.Controls.Add(Me.t40)
        Me.frm8.Controls.Add(Me.c8)
        Me.frm8.Controls.Add(Me.rb32)
        Me.frm8.Controls.Add(Me.rb31)
        Me.frm8.Controls.Add(Me.rb30)
        Me.frm8.Controls.Add(Me.rb29)
        Me.frm8.Controls.Add(Me.t38)
        Me.frm8.Controls.Add(Me.t37)
        Me.frm8.Controls.Add(Me.t36)
        Me.frm8.Controls.Add(Me.cbOR8)
        Me.frm8.Controls.Add(Me.cbOH8)
        Me.frm8.Controls.Add(Me.cbOP8)
        Me.frm8.Enabled = False
        Me.frm8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm8.ForeColor = System.Drawing.Color.Black
        Me.frm8.Location = New System.Drawing.Point(640, 365)
        Me.frm8.Name = "frm8"
        Me.frm8.Size = New System.Drawing.Size(200, 166)
        Me.frm8.TabIndex = 9
        Me.frm8.TabStop = False
        Me.frm8.Text = "DC #8"
        't39
        Me.t39.AcceptsReturn = True
        Me.t39.BackColor = System.Drawing.SystemColors.Window
        Me.t39.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t39.Location = New System.Drawing.Point(143, 140)
        Me.t39.MaxLength = 3
        Me.t39.Name = "t39"
        Me.t39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t39.Size = New System.Drawing.Size(40, 20)
        Me.t39.TabIndex = 12
        Me.t39.TabStop = False
        Me.t39.Text = "Priority"
        Me.t39.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t39.Visible = False
        't40
        Me.t40.AcceptsReturn = True
        Me.t40.BackColor = System.Drawing.SystemColors.Window
        Me.t40.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t40.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t40.Location = New System.Drawing.Point(89, 140)
        Me.t40.MaxLength = 6
        Me.t40.Name = "t40"
        Me.t40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t40.Size = New System.Drawing.Size(50, 20)
        Me.t40.TabIndex = 11
        Me.t40.TabStop = False
        Me.t40.Text = "Address"
        Me.t40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t40.Visible = False
        'c8
        Me.c8.AutoSize = True
        Me.c8.Location = New System.Drawing.Point(6, 142)
        Me.c8.Name = "c8"
        Me.c8.Size = New System.Drawing.Size(75, 18)
        Me.c8.TabIndex = 8
        Me.c8.Text = "Sequence"
        Me.c8.UseVisualStyleBackColor = True
        'rb32
        Me.rb32.AutoSize = True
        Me.rb32.Location = New System.Drawing.Point(94, 118)
        Me.rb32.Name = "rb32"
        Me.rb32.Size = New System.Drawing.Size(94, 18)
        Me.rb32.TabIndex = 10
        Me.rb32.Text = "Specific Motor"
        Me.rb32.UseVisualStyleBackColor = True
        'rb31
        Me.rb31.AutoSize = True
        Me.rb31.Location = New System.Drawing.Point(6, 118)
        Me.rb31.Name = "rb31"
        Me.rb31.Size = New System.Drawing.Size(66, 18)
        Me.rb31.TabIndex = 7
        Me.rb31.Text = "Motor All"
        Me.rb31.UseVisualStyleBackColor = True
        'rb30
        Me.rb30.AutoSize = True
        Me.rb30.Location = New System.Drawing.Point(94, 98)
        Me.rb30.Name = "rb30"
        Me.rb30.Size = New System.Drawing.Size(97, 18)
        Me.rb30.TabIndex = 9
        Me.rb30.Text = "Specific Group"
        Me.rb30.UseVisualStyleBackColor = True
        'rb29
        Me.rb29.AutoSize = True
        Me.rb29.Checked = True
        Me.rb29.Location = New System.Drawing.Point(6, 98)
        Me.rb29.Name = "rb29"
        Me.rb29.Size = New System.Drawing.Size(69, 18)
        Me.rb29.TabIndex = 6
        Me.rb29.TabStop = True
        Me.rb29.Text = "Group All"
        Me.rb29.UseVisualStyleBackColor = True
        't38
        Me.t38.AcceptsReturn = True
        Me.t38.BackColor = System.Drawing.SystemColors.Window
        Me.t38.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t38.Location = New System.Drawing.Point(143, 69)
        Me.t38.MaxLength = 5
        Me.t38.Name = "t38"
        Me.t38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t38.Size = New System.Drawing.Size(40, 20)
        Me.t38.TabIndex = 5
        Me.t38.TabStop = False
        Me.t38.Text = "8"
        Me.t38.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t38.Visible = False
        't37
        Me.t37.AcceptsReturn = True
        Me.t37.BackColor = System.Drawing.SystemColors.Window
        Me.t37.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t37.Location = New System.Drawing.Point(143, 44)
        Me.t37.MaxLength = 5
        Me.t37.Name = "t37"
        Me.t37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t37.Size = New System.Drawing.Size(40, 20)
        Me.t37.TabIndex = 4
        Me.t37.TabStop = False
        Me.t37.Text = "8"
        Me.t37.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t37.Visible = False
        't36
        Me.t36.AcceptsReturn = True
        Me.t36.BackColor = System.Drawing.SystemColors.Window
        Me.t36.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t36.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t36.Location = New System.Drawing.Point(143, 19)
        Me.t36.MaxLength = 5
        Me.t36.Name = "t36"
        Me.t36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t36.Size = New System.Drawing.Size(40, 20)
        Me.t36.TabIndex = 3
        Me.t36.TabStop = False
        Me.t36.Text = "8"
        Me.t36.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.t36.Visible = False
        'cbOR8
        Me.cbOR8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOR8.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOR8.FormattingEnabled = True
        Me.cbOR8.Location = New System.Drawing.Point(5, 69)
        Me.cbOR8.MaxDropDownItems = 16
        Me.cbOR8.Name = "cbOR8"
        Me.cbOR8.Size = New System.Drawing.Size(129, 23)
        Me.cbOR8.TabIndex = 2
        'cbOH8
        Me.cbOH8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOH8.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOH8.FormattingEnabled = True
        Me.cbOH8.Location = New System.Drawing.Point(5, 43)
        Me.cbOH8.MaxDropDownItems = 16
        Me.cbOH8.Name = "cbOH8"
        Me.cbOH8.Size = New System.Drawing.Size(129, 23)
        Me.cbOH8.TabIndex = 1
        'cbOP8
        Me.cbOP8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOP8.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOP8.FormattingEnabled = True
        Me.cbOP8.Location = New System.Drawing.Point(5, 16)
        Me.cbOP8.MaxDropDownItems = 16
        Me.cbOP8.Name = "cbOP8"
        Me.cbOP8.Size = New System.Drawing.Size(129, 23)
        Me.cbOP8.TabIndex = 0
        'lblEPu
        Me.lblEPu.BackColor = System.Drawing.SystemColors.Control
        Me.lblEPu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEPu.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEPu.ForeColor = System.Drawing.Color.Red
        Me.lblEPu.Location = New System.Drawing.Point(19, 144)
        Me.lblEPu.Name = "lblEPu"
        Me.lblEPu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEPu.Size = New System.Drawing.Size(821, 33)
        Me.lblEPu.TabIndex = 187
        Me.lblEPu.Text = "------"
        Me.lblEPu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'frmCONFIG
        Me.frmCONFIG.Controls.Add(Me.rbAD)
        Me.frmCONFIG.Controls.Add(Me.lblFM)
        Me.frmCONFIG.Controls.Add(Me.cmdSGA)
        Me.frmCONFIG.Controls.Add(Me.txtADDR)
        Me.frmCONFIG.Controls.Add(Me.cmdIMP)
        Me.frmCONFIG.Controls.Add(Me.cmdSAVE)
        Me.frmCONFIG.Controls.Add(Me.cmdKEYPAD)
        Me.frmCONFIG.Controls.Add(Me.RBILT3)
        Me.frmCONFIG.Controls.Add(Me.RBILT2)
        Me.frmCONFIG.Controls.Add(Me.cmdCLR)
        Me.frmCONFIG.Controls.Add(Me.txtFM)
        Me.frmCONFIG.Controls.Add(Me.lblFIRM)
        Me.frmCONFIG.Controls.Add(Me.L1)
        Me.frmCONFIG.Controls.Add(Me.txtPP)
        Me.frmCONFIG.Controls.Add(Me.csw)
        Me.frmCONFIG.Controls.Add(Me.cmdGET)
        Me.frmCONFIG.Controls.Add(Me.cmdSET)
        Me.frmCONFIG.Enabled = False
        Me.frmCONFIG.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmCONFIG.Location = New System.Drawing.Point(18, 30)
        Me.frmCONFIG.Name = "frmCONFIG"
        Me.frmCONFIG.Size = New System.Drawing.Size(822, 111)
        Me.frmCONFIG.TabIndex = 0
        Me.frmCONFIG.TabStop = False
        Me.frmCONFIG.Text = "Configuration"
        'lblFM
        Me.lblFM.ForeColor = System.Drawing.Color.Red
        Me.lblFM.Location = New System.Drawing.Point(666, 15)
        Me.lblFM.Name = "lblFM"
        Me.lblFM.Size = New System.Drawing.Size(105, 14)
        Me.lblFM.TabIndex = 11
        Me.lblFM.Text = "---------"
        'cmdSGA
        Me.cmdSGA.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSGA.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSGA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSGA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSGA.Location = New System.Drawing.Point(305, 15)
        Me.cmdSGA.Name = "cmdSGA"
        Me.cmdSGA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSGA.Size = New System.Drawing.Size(126, 22)
        Me.cmdSGA.TabIndex = 6
        Me.cmdSGA.TabStop = False
        Me.cmdSGA.Text = "Set Group All Address"
        Me.cmdSGA.UseVisualStyleBackColor = False
        'txtADDR
        Me.txtADDR.AcceptsReturn = True
        Me.txtADDR.BackColor = System.Drawing.SystemColors.Window
        Me.txtADDR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtADDR.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADDR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtADDR.Location = New System.Drawing.Point(332, 42)
        Me.txtADDR.MaxLength = 6
        Me.txtADDR.Name = "txtADDR"
        Me.txtADDR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtADDR.Size = New System.Drawing.Size(54, 20)
        Me.txtADDR.TabIndex = 7
        Me.txtADDR.TabStop = False
        Me.txtADDR.Text = "000001"
        Me.txtADDR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'cmdIMP
        Me.cmdIMP.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIMP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIMP.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIMP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIMP.Location = New System.Drawing.Point(545, 40)
        Me.cmdIMP.Name = "cmdIMP"
        Me.cmdIMP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIMP.Size = New System.Drawing.Size(97, 22)
        Me.cmdIMP.TabIndex = 9
        Me.cmdIMP.TabStop = False
        Me.cmdIMP.Text = "Import Settings"
        Me.cmdIMP.UseVisualStyleBackColor = False
        'cmdSAVE
        Me.cmdSAVE.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSAVE.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSAVE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSAVE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSAVE.Location = New System.Drawing.Point(545, 15)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSAVE.Size = New System.Drawing.Size(97, 22)
        Me.cmdSAVE.TabIndex = 8
        Me.cmdSAVE.TabStop = False
        Me.cmdSAVE.Text = "Save Settings"
        Me.cmdSAVE.UseVisualStyleBackColor = False
        'cmdKEYPAD
        Me.cmdKEYPAD.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKEYPAD.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKEYPAD.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKEYPAD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKEYPAD.Location = New System.Drawing.Point(170, 15)
        Me.cmdKEYPAD.Name = "cmdKEYPAD"
        Me.cmdKEYPAD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKEYPAD.Size = New System.Drawing.Size(101, 22)
        Me.cmdKEYPAD.TabIndex = 3
        Me.cmdKEYPAD.TabStop = False
        Me.cmdKEYPAD.Text = "Set Keypad Type"
        Me.cmdKEYPAD.UseVisualStyleBackColor = False
        'cmdCLR
        Me.cmdCLR.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCLR.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCLR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCLR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCLR.Location = New System.Drawing.Point(545, 64)
        Me.cmdCLR.Name = "cmdCLR"
        Me.cmdCLR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCLR.Size = New System.Drawing.Size(97, 22)
        Me.cmdCLR.TabIndex = 10
        Me.cmdCLR.TabStop = False
        Me.cmdCLR.Text = "Clear Data Fields"
        Me.cmdCLR.UseVisualStyleBackColor = False
        'txtFM
        Me.txtFM.AcceptsReturn = True
        Me.txtFM.BackColor = System.Drawing.SystemColors.Window
        Me.txtFM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFM.Location = New System.Drawing.Point(762, 57)
        Me.txtFM.MaxLength = 6
        Me.txtFM.Name = "txtFM"
        Me.txtFM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFM.Size = New System.Drawing.Size(54, 20)
        Me.txtFM.TabIndex = 199
        Me.txtFM.TabStop = False
        Me.txtFM.Text = "Firmware"
        Me.txtFM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'lblFIRM
        Me.lblFIRM.AutoSize = True
        Me.lblFIRM.Location = New System.Drawing.Point(666, 58)
        Me.lblFIRM.Name = "lblFIRM"
        Me.lblFIRM.Size = New System.Drawing.Size(93, 14)
        Me.lblFIRM.TabIndex = 13
        Me.lblFIRM.Text = "Firmware Version"
        'L1
        Me.L1.AutoSize = True
        Me.L1.Location = New System.Drawing.Point(666, 35)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(92, 14)
        Me.L1.TabIndex = 12
        Me.L1.Text = "Motor All Address"
        'txtPP
        Me.txtPP.AcceptsReturn = True
        Me.txtPP.BackColor = System.Drawing.SystemColors.Window
        Me.txtPP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPP.Location = New System.Drawing.Point(761, 32)
        Me.txtPP.MaxLength = 6
        Me.txtPP.Name = "txtPP"
        Me.txtPP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPP.Size = New System.Drawing.Size(54, 20)
        Me.txtPP.TabIndex = 14
        Me.txtPP.TabStop = False
        Me.txtPP.Text = "Address"
        Me.txtPP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        'csw
        Me.csw.AutoSize = True
        Me.csw.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.csw.Location = New System.Drawing.Point(25, 66)
        Me.csw.Name = "csw"
        Me.csw.Size = New System.Drawing.Size(126, 18)
        Me.csw.TabIndex = 2
        Me.csw.Text = "Use Switch Address"
        Me.csw.UseVisualStyleBackColor = True
        'cmdGET
        Me.cmdGET.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGET.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGET.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGET.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGET.Location = New System.Drawing.Point(23, 39)
        Me.cmdGET.Name = "cmdGET"
        Me.cmdGET.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGET.Size = New System.Drawing.Size(77, 22)
        Me.cmdGET.TabIndex = 1
        Me.cmdGET.TabStop = False
        Me.cmdGET.Text = "Get Config"
        Me.cmdGET.UseVisualStyleBackColor = False
        'cmdSET
        Me.cmdSET.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSET.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSET.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSET.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSET.Location = New System.Drawing.Point(23, 15)
        Me.cmdSET.Name = "cmdSET"
        Me.cmdSET.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSET.Size = New System.Drawing.Size(76, 22)
        Me.cmdSET.TabIndex = 0
        Me.cmdSET.TabStop = False
        Me.cmdSET.Text = "Set Config"
        Me.cmdSET.UseVisualStyleBackColor = False
        'cmdCONNECT
        Me.cmdCONNECT.Enabled = False
        Me.cmdCONNECT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCONNECT.Location = New System.Drawing.Point(101, 5)
        Me.cmdCONNECT.Name = "cmdCONNECT"
        Me.cmdCONNECT.Size = New System.Drawing.Size(79, 22)
        Me.cmdCONNECT.TabIndex = 1
        Me.cmdCONNECT.Text = "Connect"
        Me.cmdCONNECT.UseVisualStyleBackColor = True
        'tmrSW_ADDR
        Me.tmrSW_ADDR.Interval = 600
        'tmrPB1
        Me.tmrPB1.Interval = 600
        'tmrPB2
        Me.tmrPB2.Interval = 600
        'tmrPB3
        Me.tmrPB3.Interval = 600
        'tmrPB4
        Me.tmrPB4.Interval = 600
        'tmrPB5
        Me.tmrPB5.Interval = 600
        'tmrPB6
        Me.tmrPB6.Interval = 600
        'tmrPB7
        Me.tmrPB7.Interval = 600
        'tmrPB8
        Me.tmrPB8.Interval = 600
        'tmrSGA
        Me.tmrSGA.Interval = 600
        'frmHome
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1276, 727)
        Me.Controls.Add(Me.cmdCONNECT)
        Me.Controls.Add(Me.frmCONFIG)
        Me.Controls.Add(Me.lblEPu)
        Me.Controls.Add(Me.frm8)
        Me.Controls.Add(Me.frm7)
        Me.Controls.Add(Me.frm6)
        Me.Controls.Add(Me.frm5)
        Me.Controls.Add(Me.frm4)
        Me.Controls.Add(Me.frm3)
        Me.Controls.Add(Me.frm2)
        Me.Controls.Add(Me.frm1)
        Me.Controls.Add(Me.portsCB)
        Me.Controls.Add(Me.lblCD)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Location = New System.Drawing.Point(4, 38)
        Me.Name = "frmHome"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.mnuCom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm1.ResumeLayout(False)
        Me.frm1.PerformLayout()
        Me.frm2.ResumeLayout(False)
        Me.frm2.PerformLayout()
        Me.frm3.ResumeLayout(False)
        Me.frm3.PerformLayout()
        Me.frm4.ResumeLayout(False)
        Me.frm4.PerformLayout()
        Me.frm5.ResumeLayout(False)
        Me.frm5.PerformLayout()
        Me.frm6.ResumeLayout(False)
        Me.frm6.PerformLayout()
        Me.frm7.ResumeLayout(False)
        Me.frm7.PerformLayout()
        Me.frm8.ResumeLayout(False)
        Me.frm8.PerformLayout()
        Me.frmCONFIG.ResumeLayout(False)
        Me.frmCONFIG.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
