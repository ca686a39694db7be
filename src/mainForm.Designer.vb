<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainForm))
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.txtMaxIn = New System.Windows.Forms.TextBox()
        Me.txtMinIn = New System.Windows.Forms.TextBox()
        Me.txtMinOut = New System.Windows.Forms.TextBox()
        Me.txtMaxOut = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbxAiType = New System.Windows.Forms.ComboBox()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.numPoint = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpMonitor = New System.Windows.Forms.GroupBox()
        Me.chkCal = New System.Windows.Forms.CheckBox()
        Me.grpCal = New System.Windows.Forms.GroupBox()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtZero = New System.Windows.Forms.TextBox()
        Me.txtSpan = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtBias = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.txtMonitor = New System.Windows.Forms.TextBox()
        Me.numAddress = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxBaud = New System.Windows.Forms.ComboBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.tmrAuto = New System.Windows.Forms.Timer(Me.components)
        Me.serPort = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrDelay = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.txtStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbxComPort = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.panel1.SuspendLayout()
        Me.grpSetting.SuspendLayout()
        CType(Me.numPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMonitor.SuspendLayout()
        Me.grpCal.SuspendLayout()
        CType(Me.numAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.panel1.Controls.Add(Me.grpSetting)
        Me.panel1.Controls.Add(Me.grpMonitor)
        Me.panel1.Enabled = False
        Me.panel1.Location = New System.Drawing.Point(1, 41)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(502, 381)
        Me.panel1.TabIndex = 11
        '
        'grpSetting
        '
        Me.grpSetting.BackColor = System.Drawing.SystemColors.Window
        Me.grpSetting.Controls.Add(Me.btnAbout)
        Me.grpSetting.Controls.Add(Me.txtMaxIn)
        Me.grpSetting.Controls.Add(Me.txtMinIn)
        Me.grpSetting.Controls.Add(Me.txtMinOut)
        Me.grpSetting.Controls.Add(Me.txtMaxOut)
        Me.grpSetting.Controls.Add(Me.Label9)
        Me.grpSetting.Controls.Add(Me.Label8)
        Me.grpSetting.Controls.Add(Me.Label7)
        Me.grpSetting.Controls.Add(Me.Label3)
        Me.grpSetting.Controls.Add(Me.cbxAiType)
        Me.grpSetting.Controls.Add(Me.btnRead)
        Me.grpSetting.Controls.Add(Me.numPoint)
        Me.grpSetting.Controls.Add(Me.Label5)
        Me.grpSetting.Controls.Add(Me.btnWrite)
        Me.grpSetting.Controls.Add(Me.Label4)
        Me.grpSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.grpSetting.Location = New System.Drawing.Point(46, 24)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(407, 152)
        Me.grpSetting.TabIndex = 19
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "Setting"
        '
        'btnAbout
        '
        Me.btnAbout.Location = New System.Drawing.Point(353, 117)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(38, 23)
        Me.btnAbout.TabIndex = 25
        Me.btnAbout.Text = "info"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'txtMaxIn
        '
        Me.txtMaxIn.Location = New System.Drawing.Point(89, 53)
        Me.txtMaxIn.Name = "txtMaxIn"
        Me.txtMaxIn.Size = New System.Drawing.Size(103, 22)
        Me.txtMaxIn.TabIndex = 24
        '
        'txtMinIn
        '
        Me.txtMinIn.Location = New System.Drawing.Point(89, 81)
        Me.txtMinIn.Name = "txtMinIn"
        Me.txtMinIn.Size = New System.Drawing.Size(103, 22)
        Me.txtMinIn.TabIndex = 23
        '
        'txtMinOut
        '
        Me.txtMinOut.Location = New System.Drawing.Point(288, 81)
        Me.txtMinOut.Name = "txtMinOut"
        Me.txtMinOut.Size = New System.Drawing.Size(103, 22)
        Me.txtMinOut.TabIndex = 22
        '
        'txtMaxOut
        '
        Me.txtMaxOut.Location = New System.Drawing.Point(288, 53)
        Me.txtMaxOut.Name = "txtMaxOut"
        Me.txtMaxOut.Size = New System.Drawing.Size(103, 22)
        Me.txtMaxOut.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(208, 84)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Min Output"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(208, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Max Output"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Min Input"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Max Input"
        '
        'cbxAiType
        '
        Me.cbxAiType.FormattingEnabled = True
        Me.cbxAiType.Items.AddRange(New Object() {"Not Use", "--- TC ---", "TC Type R", "TC Type S", "TC Type K", "TC Type E", "TC Type J", "TC Type T", "TC Type B", "--- RTD ---", "CU 10", "PT 100", "PT 1000", "--- R ---", "0 - 600 Ohm", "0 - 1.2K Ohm", "0 - 4K Ohm", "--- Volt ---", "0 - 80 mV", "0 - 150 mV", "0 - 1 V", "0 - 5 V", "0 - 10 V", "0 - 30 V", "--- mA ---", "4 - 20 mA", "0 - 20 mA"})
        Me.cbxAiType.Location = New System.Drawing.Point(71, 20)
        Me.cbxAiType.Name = "cbxAiType"
        Me.cbxAiType.Size = New System.Drawing.Size(121, 24)
        Me.cbxAiType.TabIndex = 16
        '
        'btnRead
        '
        Me.btnRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnRead.Location = New System.Drawing.Point(104, 117)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(88, 23)
        Me.btnRead.TabIndex = 14
        Me.btnRead.Text = "Read"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'numPoint
        '
        Me.numPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.numPoint.Location = New System.Drawing.Point(252, 21)
        Me.numPoint.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numPoint.Name = "numPoint"
        Me.numPoint.Size = New System.Drawing.Size(38, 22)
        Me.numPoint.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(208, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Point"
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(210, 117)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(88, 23)
        Me.btnWrite.TabIndex = 15
        Me.btnWrite.Text = "Write"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "AI Type"
        '
        'grpMonitor
        '
        Me.grpMonitor.BackColor = System.Drawing.SystemColors.Window
        Me.grpMonitor.Controls.Add(Me.chkCal)
        Me.grpMonitor.Controls.Add(Me.grpCal)
        Me.grpMonitor.Controls.Add(Me.chkAuto)
        Me.grpMonitor.Controls.Add(Me.Label6)
        Me.grpMonitor.Controls.Add(Me.btnRefresh)
        Me.grpMonitor.Controls.Add(Me.txtMonitor)
        Me.grpMonitor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.grpMonitor.Location = New System.Drawing.Point(47, 184)
        Me.grpMonitor.Name = "grpMonitor"
        Me.grpMonitor.Size = New System.Drawing.Size(406, 179)
        Me.grpMonitor.TabIndex = 18
        Me.grpMonitor.TabStop = False
        Me.grpMonitor.Text = "Monitor"
        '
        'chkCal
        '
        Me.chkCal.AutoSize = True
        Me.chkCal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.chkCal.Location = New System.Drawing.Point(15, 64)
        Me.chkCal.Name = "chkCal"
        Me.chkCal.Size = New System.Drawing.Size(81, 20)
        Me.chkCal.TabIndex = 32
        Me.chkCal.Text = "Calibrate"
        Me.chkCal.UseVisualStyleBackColor = True
        '
        'grpCal
        '
        Me.grpCal.Controls.Add(Me.btnRestore)
        Me.grpCal.Controls.Add(Me.btnSave)
        Me.grpCal.Controls.Add(Me.Label10)
        Me.grpCal.Controls.Add(Me.txtZero)
        Me.grpCal.Controls.Add(Me.txtSpan)
        Me.grpCal.Controls.Add(Me.Label12)
        Me.grpCal.Controls.Add(Me.txtBias)
        Me.grpCal.Controls.Add(Me.Label11)
        Me.grpCal.Enabled = False
        Me.grpCal.Location = New System.Drawing.Point(15, 90)
        Me.grpCal.Name = "grpCal"
        Me.grpCal.Size = New System.Drawing.Size(375, 83)
        Me.grpCal.TabIndex = 31
        Me.grpCal.TabStop = False
        Me.grpCal.Text = "Calibration"
        '
        'btnRestore
        '
        Me.btnRestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnRestore.Location = New System.Drawing.Point(88, 53)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(88, 23)
        Me.btnRestore.TabIndex = 25
        Me.btnRestore.Text = "Restore"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(194, 53)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 23)
        Me.btnSave.TabIndex = 32
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 16)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Zero"
        '
        'txtZero
        '
        Me.txtZero.Location = New System.Drawing.Point(49, 26)
        Me.txtZero.Name = "txtZero"
        Me.txtZero.Size = New System.Drawing.Size(73, 22)
        Me.txtZero.TabIndex = 28
        '
        'txtSpan
        '
        Me.txtSpan.Location = New System.Drawing.Point(171, 25)
        Me.txtSpan.Name = "txtSpan"
        Me.txtSpan.Size = New System.Drawing.Size(73, 22)
        Me.txtSpan.TabIndex = 29
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(252, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 16)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Bias"
        '
        'txtBias
        '
        Me.txtBias.Location = New System.Drawing.Point(289, 25)
        Me.txtBias.Name = "txtBias"
        Me.txtBias.Size = New System.Drawing.Size(73, 22)
        Me.txtBias.TabIndex = 30
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.Location = New System.Drawing.Point(129, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 16)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Span"
        '
        'chkAuto
        '
        Me.chkAuto.AutoSize = True
        Me.chkAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.chkAuto.Location = New System.Drawing.Point(190, 26)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(109, 20)
        Me.chkAuto.TabIndex = 17
        Me.chkAuto.Text = "Auto Reading"
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "AI Value"
        '
        'btnRefresh
        '
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(302, 24)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(88, 23)
        Me.btnRefresh.TabIndex = 16
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'txtMonitor
        '
        Me.txtMonitor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtMonitor.Location = New System.Drawing.Point(70, 26)
        Me.txtMonitor.Name = "txtMonitor"
        Me.txtMonitor.ReadOnly = True
        Me.txtMonitor.Size = New System.Drawing.Size(100, 21)
        Me.txtMonitor.TabIndex = 12
        '
        'numAddress
        '
        Me.numAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.numAddress.Location = New System.Drawing.Point(176, 10)
        Me.numAddress.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.numAddress.Name = "numAddress"
        Me.numAddress.Size = New System.Drawing.Size(38, 22)
        Me.numAddress.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(111, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Address"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(226, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Baud rate"
        '
        'cbxBaud
        '
        Me.cbxBaud.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cbxBaud.FormattingEnabled = True
        Me.cbxBaud.Items.AddRange(New Object() {"4800", "9600", "19200", "57600"})
        Me.cbxBaud.Location = New System.Drawing.Point(298, 9)
        Me.cbxBaud.MaxDropDownItems = 4
        Me.cbxBaud.Name = "cbxBaud"
        Me.cbxBaud.Size = New System.Drawing.Size(94, 24)
        Me.cbxBaud.TabIndex = 7
        '
        'btnConnect
        '
        Me.btnConnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnConnect.Location = New System.Drawing.Point(402, 9)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(88, 23)
        Me.btnConnect.TabIndex = 6
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'tmrAuto
        '
        '
        'tmrDelay
        '
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 425)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(503, 22)
        Me.StatusStrip1.TabIndex = 32
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'txtStatus
        '
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(81, 17)
        Me.txtStatus.Text = "00000000"
        Me.txtStatus.Visible = False
        '
        'tmrTimeOut
        '
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Port"
        '
        'cbxComPort
        '
        Me.cbxComPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cbxComPort.FormattingEnabled = True
        Me.cbxComPort.Items.AddRange(New Object() {"4800", "9600", "19200", "57600"})
        Me.cbxComPort.Location = New System.Drawing.Point(47, 8)
        Me.cbxComPort.MaxDropDownItems = 4
        Me.cbxComPort.Name = "cbxComPort"
        Me.cbxComPort.Size = New System.Drawing.Size(60, 24)
        Me.cbxComPort.TabIndex = 34
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(447, 430)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "V 2.1.0"
        '
        'mainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 447)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cbxComPort)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.numAddress)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbxBaud)
        Me.Controls.Add(Me.btnConnect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DP50"
        Me.panel1.ResumeLayout(False)
        Me.grpSetting.ResumeLayout(False)
        Me.grpSetting.PerformLayout()
        CType(Me.numPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMonitor.ResumeLayout(False)
        Me.grpMonitor.PerformLayout()
        Me.grpCal.ResumeLayout(False)
        Me.grpCal.PerformLayout()
        CType(Me.numAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents numPoint As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpMonitor As System.Windows.Forms.GroupBox
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents txtMonitor As System.Windows.Forms.TextBox
    Friend WithEvents numAddress As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxBaud As System.Windows.Forms.ComboBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents txtBias As System.Windows.Forms.TextBox
    Friend WithEvents txtSpan As System.Windows.Forms.TextBox
    Friend WithEvents txtZero As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMaxIn As System.Windows.Forms.TextBox
    Friend WithEvents txtMinIn As System.Windows.Forms.TextBox
    Friend WithEvents txtMinOut As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxOut As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbxAiType As System.Windows.Forms.ComboBox
    Friend WithEvents tmrAuto As System.Windows.Forms.Timer
    Friend WithEvents serPort As System.IO.Ports.SerialPort
    Friend WithEvents tmrDelay As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents txtStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrTimeOut As System.Windows.Forms.Timer
    Friend WithEvents grpCal As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents chkCal As System.Windows.Forms.CheckBox
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cbxComPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
