<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHOME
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
        Me.GB1 = New System.Windows.Forms.GroupBox
        Me.cbACK = New System.Windows.Forms.CheckBox
        Me.rbGROUP = New System.Windows.Forms.RadioButton
        Me.rbMOTOR = New System.Windows.Forms.RadioButton
        Me.lblNOTE = New System.Windows.Forms.Label
        Me.GB2 = New System.Windows.Forms.GroupBox
        Me.lblNODE = New System.Windows.Forms.Label
        Me.txtNode = New System.Windows.Forms.TextBox
        Me.lblDEST = New System.Windows.Forms.Label
        Me.txtDADDR = New System.Windows.Forms.TextBox
        Me.lblSOURCE = New System.Windows.Forms.Label
        Me.txtSADDR = New System.Windows.Forms.TextBox
        Me.GB3 = New System.Windows.Forms.GroupBox
        Me.lblPRI = New System.Windows.Forms.Label
        Me.lblDATA = New System.Windows.Forms.Label
        Me.txtPRI = New System.Windows.Forms.TextBox
        Me.cmdCalc = New System.Windows.Forms.Button
        Me.txtDATA = New System.Windows.Forms.TextBox
        Me.cbMOVE = New System.Windows.Forms.ComboBox
        Me.GB4 = New System.Windows.Forms.GroupBox
        Me.txtACK = New System.Windows.Forms.TextBox
        Me.lblINFO = New System.Windows.Forms.Label
        Me.txtFRAME = New System.Windows.Forms.TextBox
        Me.GB5 = New System.Windows.Forms.GroupBox
        Me.cmdDET = New System.Windows.Forms.Button
        Me.lblIP = New System.Windows.Forms.Label
        Me.txtIP = New System.Windows.Forms.TextBox
        Me.lblLIMIT = New System.Windows.Forms.Label
        Me.lblPOS = New System.Windows.Forms.Label
        Me.txtLIMIT = New System.Windows.Forms.TextBox
        Me.txtPOS = New System.Windows.Forms.TextBox
        Me.cbFB = New System.Windows.Forms.ComboBox
        Me.GB1.SuspendLayout()
        Me.GB2.SuspendLayout()
        Me.GB3.SuspendLayout()
        Me.GB4.SuspendLayout()
        Me.GB5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GB1
        '
        Me.GB1.Controls.Add(Me.cbACK)
        Me.GB1.Controls.Add(Me.rbGROUP)
        Me.GB1.Controls.Add(Me.rbMOTOR)
        Me.GB1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GB1.Location = New System.Drawing.Point(12, 12)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(293, 115)
        Me.GB1.TabIndex = 7
        Me.GB1.TabStop = False
        Me.GB1.Text = "Command Type"
        '
        'cbACK
        '
        Me.cbACK.AutoSize = True
        Me.cbACK.Location = New System.Drawing.Point(15, 67)
        Me.cbACK.Name = "cbACK"
        Me.cbACK.Size = New System.Drawing.Size(69, 17)
        Me.cbACK.TabIndex = 9
        Me.cbACK.Text = "Use ACK"
        Me.cbACK.UseVisualStyleBackColor = True
        '
        'rbGROUP
        '
        Me.rbGROUP.AutoSize = True
        Me.rbGROUP.Location = New System.Drawing.Point(15, 44)
        Me.rbGROUP.Name = "rbGROUP"
        Me.rbGROUP.Size = New System.Drawing.Size(109, 17)
        Me.rbGROUP.TabIndex = 8
        Me.rbGROUP.Text = "Group Commands"
        Me.rbGROUP.UseVisualStyleBackColor = True
        '
        'rbMOTOR
        '
        Me.rbMOTOR.AutoSize = True
        Me.rbMOTOR.Checked = True
        Me.rbMOTOR.Location = New System.Drawing.Point(15, 21)
        Me.rbMOTOR.Name = "rbMOTOR"
        Me.rbMOTOR.Size = New System.Drawing.Size(107, 17)
        Me.rbMOTOR.TabIndex = 7
        Me.rbMOTOR.TabStop = True
        Me.rbMOTOR.Text = "Motor Commands"
        Me.rbMOTOR.UseVisualStyleBackColor = True
        '
        'lblNOTE
        '
        Me.lblNOTE.Location = New System.Drawing.Point(9, 379)
        Me.lblNOTE.Name = "lblNOTE"
        Me.lblNOTE.Size = New System.Drawing.Size(394, 23)
        Me.lblNOTE.TabIndex = 8
        Me.lblNOTE.Text = "-"
        Me.lblNOTE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GB2
        '
        Me.GB2.Controls.Add(Me.lblNODE)
        Me.GB2.Controls.Add(Me.txtNode)
        Me.GB2.Controls.Add(Me.lblDEST)
        Me.GB2.Controls.Add(Me.txtDADDR)
        Me.GB2.Controls.Add(Me.lblSOURCE)
        Me.GB2.Controls.Add(Me.txtSADDR)
        Me.GB2.Location = New System.Drawing.Point(311, 12)
        Me.GB2.Name = "GB2"
        Me.GB2.Size = New System.Drawing.Size(293, 115)
        Me.GB2.TabIndex = 12
        Me.GB2.TabStop = False
        Me.GB2.Text = "Data"
        '
        'lblNODE
        '
        Me.lblNODE.Location = New System.Drawing.Point(22, 71)
        Me.lblNODE.Name = "lblNODE"
        Me.lblNODE.Size = New System.Drawing.Size(136, 25)
        Me.lblNODE.TabIndex = 17
        Me.lblNODE.Text = "SRC/DEST Node Type"
        Me.lblNODE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNode
        '
        Me.txtNode.Location = New System.Drawing.Point(160, 78)
        Me.txtNode.MaxLength = 2
        Me.txtNode.Name = "txtNode"
        Me.txtNode.Size = New System.Drawing.Size(65, 20)
        Me.txtNode.TabIndex = 16
        Me.txtNode.Text = "00"
        Me.txtNode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDEST
        '
        Me.lblDEST.Location = New System.Drawing.Point(22, 46)
        Me.lblDEST.Name = "lblDEST"
        Me.lblDEST.Size = New System.Drawing.Size(136, 25)
        Me.lblDEST.TabIndex = 15
        Me.lblDEST.Text = "Destination Motor Adress"
        Me.lblDEST.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDADDR
        '
        Me.txtDADDR.Location = New System.Drawing.Point(160, 52)
        Me.txtDADDR.MaxLength = 6
        Me.txtDADDR.Name = "txtDADDR"
        Me.txtDADDR.Size = New System.Drawing.Size(65, 20)
        Me.txtDADDR.TabIndex = 14
        Me.txtDADDR.Text = "0A5152"
        Me.txtDADDR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSOURCE
        '
        Me.lblSOURCE.Location = New System.Drawing.Point(22, 21)
        Me.lblSOURCE.Name = "lblSOURCE"
        Me.lblSOURCE.Size = New System.Drawing.Size(136, 25)
        Me.lblSOURCE.TabIndex = 13
        Me.lblSOURCE.Text = "Source Group Address"
        Me.lblSOURCE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSADDR
        '
        Me.txtSADDR.Location = New System.Drawing.Point(160, 26)
        Me.txtSADDR.MaxLength = 6
        Me.txtSADDR.Name = "txtSADDR"
        Me.txtSADDR.Size = New System.Drawing.Size(65, 20)
        Me.txtSADDR.TabIndex = 12
        Me.txtSADDR.Text = "808080"
        Me.txtSADDR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GB3
        '
        Me.GB3.Controls.Add(Me.lblPRI)
        Me.GB3.Controls.Add(Me.lblDATA)
        Me.GB3.Controls.Add(Me.txtPRI)
        Me.GB3.Controls.Add(Me.cmdCalc)
        Me.GB3.Controls.Add(Me.txtDATA)
        Me.GB3.Controls.Add(Me.cbMOVE)
        Me.GB3.Location = New System.Drawing.Point(12, 133)
        Me.GB3.Name = "GB3"
        Me.GB3.Size = New System.Drawing.Size(293, 104)
        Me.GB3.TabIndex = 13
        Me.GB3.TabStop = False
        Me.GB3.Text = "Standard Movemnt Commands"
        '
        'lblPRI
        '
        Me.lblPRI.Location = New System.Drawing.Point(112, 48)
        Me.lblPRI.Name = "lblPRI"
        Me.lblPRI.Size = New System.Drawing.Size(107, 20)
        Me.lblPRI.TabIndex = 22
        Me.lblPRI.Text = "-"
        Me.lblPRI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPRI.Visible = False
        '
        'lblDATA
        '
        Me.lblDATA.Location = New System.Drawing.Point(112, 20)
        Me.lblDATA.Name = "lblDATA"
        Me.lblDATA.Size = New System.Drawing.Size(107, 20)
        Me.lblDATA.TabIndex = 21
        Me.lblDATA.Text = "-"
        Me.lblDATA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDATA.Visible = False
        '
        'txtPRI
        '
        Me.txtPRI.Location = New System.Drawing.Point(222, 51)
        Me.txtPRI.MaxLength = 5
        Me.txtPRI.Name = "txtPRI"
        Me.txtPRI.Size = New System.Drawing.Size(65, 20)
        Me.txtPRI.TabIndex = 19
        Me.txtPRI.Text = "1"
        Me.txtPRI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPRI.Visible = False
        '
        'cmdCalc
        '
        Me.cmdCalc.Location = New System.Drawing.Point(6, 46)
        Me.cmdCalc.Name = "cmdCalc"
        Me.cmdCalc.Size = New System.Drawing.Size(100, 25)
        Me.cmdCalc.TabIndex = 18
        Me.cmdCalc.Text = "Calculate"
        Me.cmdCalc.UseVisualStyleBackColor = True
        Me.cmdCalc.Visible = False
        '
        'txtDATA
        '
        Me.txtDATA.Location = New System.Drawing.Point(222, 20)
        Me.txtDATA.MaxLength = 5
        Me.txtDATA.Name = "txtDATA"
        Me.txtDATA.Size = New System.Drawing.Size(65, 20)
        Me.txtDATA.TabIndex = 17
        Me.txtDATA.Text = "15"
        Me.txtDATA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATA.Visible = False
        '
        'cbMOVE
        '
        Me.cbMOVE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMOVE.FormattingEnabled = True
        Me.cbMOVE.Location = New System.Drawing.Point(6, 19)
        Me.cbMOVE.Name = "cbMOVE"
        Me.cbMOVE.Size = New System.Drawing.Size(100, 21)
        Me.cbMOVE.TabIndex = 4
        '
        'GB4
        '
        Me.GB4.Controls.Add(Me.txtACK)
        Me.GB4.Controls.Add(Me.lblINFO)
        Me.GB4.Controls.Add(Me.txtFRAME)
        Me.GB4.Location = New System.Drawing.Point(610, 12)
        Me.GB4.Name = "GB4"
        Me.GB4.Size = New System.Drawing.Size(362, 115)
        Me.GB4.TabIndex = 19
        Me.GB4.TabStop = False
        Me.GB4.Text = "Frame"
        '
        'txtACK
        '
        Me.txtACK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtACK.Location = New System.Drawing.Point(11, 44)
        Me.txtACK.MaxLength = 2
        Me.txtACK.Name = "txtACK"
        Me.txtACK.Size = New System.Drawing.Size(340, 22)
        Me.txtACK.TabIndex = 21
        Me.txtACK.Text = "ACK Frame"
        Me.txtACK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtACK.Visible = False
        '
        'lblINFO
        '
        Me.lblINFO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblINFO.Location = New System.Drawing.Point(11, 75)
        Me.lblINFO.Name = "lblINFO"
        Me.lblINFO.Size = New System.Drawing.Size(340, 25)
        Me.lblINFO.TabIndex = 20
        Me.lblINFO.Text = "-"
        Me.lblINFO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFRAME
        '
        Me.txtFRAME.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFRAME.Location = New System.Drawing.Point(11, 16)
        Me.txtFRAME.MaxLength = 2
        Me.txtFRAME.Name = "txtFRAME"
        Me.txtFRAME.Size = New System.Drawing.Size(340, 22)
        Me.txtFRAME.TabIndex = 19
        Me.txtFRAME.Text = "Frame "
        Me.txtFRAME.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GB5
        '
        Me.GB5.Controls.Add(Me.cmdDET)
        Me.GB5.Controls.Add(Me.lblIP)
        Me.GB5.Controls.Add(Me.txtIP)
        Me.GB5.Controls.Add(Me.lblLIMIT)
        Me.GB5.Controls.Add(Me.lblPOS)
        Me.GB5.Controls.Add(Me.txtLIMIT)
        Me.GB5.Controls.Add(Me.txtPOS)
        Me.GB5.Controls.Add(Me.cbFB)
        Me.GB5.Location = New System.Drawing.Point(311, 131)
        Me.GB5.Name = "GB5"
        Me.GB5.Size = New System.Drawing.Size(292, 106)
        Me.GB5.TabIndex = 20
        Me.GB5.TabStop = False
        Me.GB5.Text = "FeedBack"
        '
        'cmdDET
        '
        Me.cmdDET.Location = New System.Drawing.Point(6, 50)
        Me.cmdDET.Name = "cmdDET"
        Me.cmdDET.Size = New System.Drawing.Size(100, 25)
        Me.cmdDET.TabIndex = 29
        Me.cmdDET.Text = "Calculate"
        Me.cmdDET.UseVisualStyleBackColor = True
        Me.cmdDET.Visible = False
        '
        'lblIP
        '
        Me.lblIP.Location = New System.Drawing.Point(115, 70)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(86, 20)
        Me.lblIP.TabIndex = 28
        Me.lblIP.Text = "PreSet"
        Me.lblIP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(210, 71)
        Me.txtIP.MaxLength = 5
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(65, 20)
        Me.txtIP.TabIndex = 27
        Me.txtIP.Text = "0"
        Me.txtIP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLIMIT
        '
        Me.lblLIMIT.Location = New System.Drawing.Point(115, 45)
        Me.lblLIMIT.Name = "lblLIMIT"
        Me.lblLIMIT.Size = New System.Drawing.Size(86, 20)
        Me.lblLIMIT.TabIndex = 26
        Me.lblLIMIT.Text = "Lower Limit"
        Me.lblLIMIT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPOS
        '
        Me.lblPOS.Location = New System.Drawing.Point(112, 21)
        Me.lblPOS.Name = "lblPOS"
        Me.lblPOS.Size = New System.Drawing.Size(93, 20)
        Me.lblPOS.TabIndex = 25
        Me.lblPOS.Text = "Current Position"
        Me.lblPOS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLIMIT
        '
        Me.txtLIMIT.Location = New System.Drawing.Point(210, 45)
        Me.txtLIMIT.MaxLength = 5
        Me.txtLIMIT.Name = "txtLIMIT"
        Me.txtLIMIT.Size = New System.Drawing.Size(65, 20)
        Me.txtLIMIT.TabIndex = 24
        Me.txtLIMIT.Text = "450"
        Me.txtLIMIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPOS
        '
        Me.txtPOS.Location = New System.Drawing.Point(209, 19)
        Me.txtPOS.MaxLength = 5
        Me.txtPOS.Name = "txtPOS"
        Me.txtPOS.Size = New System.Drawing.Size(65, 20)
        Me.txtPOS.TabIndex = 23
        Me.txtPOS.Text = "147"
        Me.txtPOS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cbFB
        '
        Me.cbFB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFB.FormattingEnabled = True
        Me.cbFB.Location = New System.Drawing.Point(6, 23)
        Me.cbFB.Name = "cbFB"
        Me.cbFB.Size = New System.Drawing.Size(100, 21)
        Me.cbFB.TabIndex = 22
        '
        'frmHOME
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1136, 625)
        Me.Controls.Add(Me.GB5)
        Me.Controls.Add(Me.GB4)
        Me.Controls.Add(Me.GB3)
        Me.Controls.Add(Me.GB2)
        Me.Controls.Add(Me.lblNOTE)
        Me.Controls.Add(Me.GB1)
        Me.Name = "frmHOME"
        Me.Text = "Sydera SDN String Calculator"
        Me.TransparencyKey = System.Drawing.SystemColors.ControlDarkDark
        Me.GB1.ResumeLayout(False)
        Me.GB1.PerformLayout()
        Me.GB2.ResumeLayout(False)
        Me.GB2.PerformLayout()
        Me.GB3.ResumeLayout(False)
        Me.GB3.PerformLayout()
        Me.GB4.ResumeLayout(False)
        Me.GB4.PerformLayout()
        Me.GB5.ResumeLayout(False)
        Me.GB5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GB1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbACK As System.Windows.Forms.CheckBox
    Friend WithEvents rbGROUP As System.Windows.Forms.RadioButton
    Friend WithEvents rbMOTOR As System.Windows.Forms.RadioButton
    Friend WithEvents lblNOTE As System.Windows.Forms.Label
    Friend WithEvents GB2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNODE As System.Windows.Forms.Label
    Friend WithEvents txtNode As System.Windows.Forms.TextBox
    Friend WithEvents lblDEST As System.Windows.Forms.Label
    Friend WithEvents txtDADDR As System.Windows.Forms.TextBox
    Friend WithEvents lblSOURCE As System.Windows.Forms.Label
    Friend WithEvents txtSADDR As System.Windows.Forms.TextBox
    Friend WithEvents GB3 As System.Windows.Forms.GroupBox
    Friend WithEvents cbMOVE As System.Windows.Forms.ComboBox
    Friend WithEvents txtDATA As System.Windows.Forms.TextBox
    Friend WithEvents cmdCalc As System.Windows.Forms.Button
    Friend WithEvents GB4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtACK As System.Windows.Forms.TextBox
    Friend WithEvents lblINFO As System.Windows.Forms.Label
    Friend WithEvents txtFRAME As System.Windows.Forms.TextBox
    Friend WithEvents txtPRI As System.Windows.Forms.TextBox
    Friend WithEvents lblDATA As System.Windows.Forms.Label
    Friend WithEvents lblPRI As System.Windows.Forms.Label
    Friend WithEvents GB5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLIMIT As System.Windows.Forms.Label
    Friend WithEvents lblPOS As System.Windows.Forms.Label
    Friend WithEvents txtLIMIT As System.Windows.Forms.TextBox
    Friend WithEvents txtPOS As System.Windows.Forms.TextBox
    Friend WithEvents cbFB As System.Windows.Forms.ComboBox
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents cmdDET As System.Windows.Forms.Button

End Class
