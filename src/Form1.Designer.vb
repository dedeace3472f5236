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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtZeroOffsetInDegree = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbUnit = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSensorType = New System.Windows.Forms.ComboBox()
        Me.lblUnit5 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblUnit1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblUnit2 = New System.Windows.Forms.Label()
        Me.lblUnit3 = New System.Windows.Forms.Label()
        Me.lblUnit4 = New System.Windows.Forms.Label()
        Me.txtLowerLimit = New System.Windows.Forms.TextBox()
        Me.lblRange2 = New System.Windows.Forms.Label()
        Me.txtHigherLimit = New System.Windows.Forms.TextBox()
        Me.lblRange1 = New System.Windows.Forms.Label()
        Me.lblMinRange = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.btnDefWrite = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.BtnOn = New System.Windows.Forms.Button()
        Me.lblSrNo = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblDevName = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btn_writeParameter = New System.Windows.Forms.Button()
        Me.btn_readParameters = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.stLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BW1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(634, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtZeroOffsetInDegree)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.cmbUnit)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbSensorType)
        Me.GroupBox1.Controls.Add(Me.lblUnit5)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 138)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(245, 227)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sensor Type And Unit "
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.SlateBlue
        Me.Label15.Location = New System.Drawing.Point(6, 172)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(243, 44)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Zero Offset  Range " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min Val :  -12.8 (°C)  /  8.96(°F)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Max Val" & _
            "  :  12.7  (°C)  /    54.86(°F)"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(24, 131)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 31)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "Zero Offset :"
        '
        'txtZeroOffsetInDegree
        '
        Me.txtZeroOffsetInDegree.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZeroOffsetInDegree.Location = New System.Drawing.Point(115, 128)
        Me.txtZeroOffsetInDegree.Name = "txtZeroOffsetInDegree"
        Me.txtZeroOffsetInDegree.Size = New System.Drawing.Size(46, 23)
        Me.txtZeroOffsetInDegree.TabIndex = 11
        Me.txtZeroOffsetInDegree.Text = "0.00"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(50, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 23)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "     Unit :"
        '
        'cmbUnit
        '
        Me.cmbUnit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUnit.FormattingEnabled = True
        Me.cmbUnit.Items.AddRange(New Object() {"°C", "°F"})
        Me.cmbUnit.Location = New System.Drawing.Point(115, 75)
        Me.cmbUnit.Name = "cmbUnit"
        Me.cmbUnit.Size = New System.Drawing.Size(46, 22)
        Me.cmbUnit.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(50, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "    Type :"
        '
        'cmbSensorType
        '
        Me.cmbSensorType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSensorType.FormattingEnabled = True
        Me.cmbSensorType.Items.AddRange(New Object() {"TC J", "TC K", "TC T", "TC E", "TC N", "TC R", "TC S", "TC B", "RTD 2 Wire", "RTD 3 Wire", "RTD 4 Wire"})
        Me.cmbSensorType.Location = New System.Drawing.Point(115, 29)
        Me.cmbSensorType.Name = "cmbSensorType"
        Me.cmbSensorType.Size = New System.Drawing.Size(105, 22)
        Me.cmbSensorType.TabIndex = 1
        '
        'lblUnit5
        '
        Me.lblUnit5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnit5.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit5.Location = New System.Drawing.Point(178, 128)
        Me.lblUnit5.Name = "lblUnit5"
        Me.lblUnit5.Size = New System.Drawing.Size(33, 23)
        Me.lblUnit5.TabIndex = 18
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblUnit1)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblUnit2)
        Me.GroupBox3.Controls.Add(Me.lblUnit3)
        Me.GroupBox3.Controls.Add(Me.lblUnit4)
        Me.GroupBox3.Controls.Add(Me.txtLowerLimit)
        Me.GroupBox3.Controls.Add(Me.lblRange2)
        Me.GroupBox3.Controls.Add(Me.txtHigherLimit)
        Me.GroupBox3.Controls.Add(Me.lblRange1)
        Me.GroupBox3.Controls.Add(Me.lblMinRange)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(273, 138)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(346, 202)
        Me.GroupBox3.TabIndex = 22
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Range"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Lower Limit  "
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 23)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Higher  Limit  :"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 23)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Sensor Range  :"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 23)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Minimum Span  :"
        '
        'lblUnit1
        '
        Me.lblUnit1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnit1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit1.Location = New System.Drawing.Point(208, 22)
        Me.lblUnit1.Name = "lblUnit1"
        Me.lblUnit1.Size = New System.Drawing.Size(33, 23)
        Me.lblUnit1.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(187, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 20)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "To"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnit2
        '
        Me.lblUnit2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnit2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit2.Location = New System.Drawing.Point(208, 62)
        Me.lblUnit2.Name = "lblUnit2"
        Me.lblUnit2.Size = New System.Drawing.Size(33, 23)
        Me.lblUnit2.TabIndex = 7
        '
        'lblUnit3
        '
        Me.lblUnit3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnit3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit3.Location = New System.Drawing.Point(299, 109)
        Me.lblUnit3.Name = "lblUnit3"
        Me.lblUnit3.Size = New System.Drawing.Size(33, 23)
        Me.lblUnit3.TabIndex = 8
        '
        'lblUnit4
        '
        Me.lblUnit4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnit4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit4.Location = New System.Drawing.Point(208, 155)
        Me.lblUnit4.Name = "lblUnit4"
        Me.lblUnit4.Size = New System.Drawing.Size(33, 23)
        Me.lblUnit4.TabIndex = 9
        '
        'txtLowerLimit
        '
        Me.txtLowerLimit.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLowerLimit.Location = New System.Drawing.Point(119, 22)
        Me.txtLowerLimit.Name = "txtLowerLimit"
        Me.txtLowerLimit.Size = New System.Drawing.Size(64, 23)
        Me.txtLowerLimit.TabIndex = 10
        '
        'lblRange2
        '
        Me.lblRange2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRange2.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRange2.Location = New System.Drawing.Point(218, 109)
        Me.lblRange2.Name = "lblRange2"
        Me.lblRange2.Size = New System.Drawing.Size(64, 20)
        Me.lblRange2.TabIndex = 15
        Me.lblRange2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHigherLimit
        '
        Me.txtHigherLimit.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHigherLimit.Location = New System.Drawing.Point(119, 62)
        Me.txtHigherLimit.Name = "txtHigherLimit"
        Me.txtHigherLimit.Size = New System.Drawing.Size(64, 23)
        Me.txtHigherLimit.TabIndex = 11
        '
        'lblRange1
        '
        Me.lblRange1.AccessibleDescription = ""
        Me.lblRange1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRange1.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRange1.Location = New System.Drawing.Point(118, 109)
        Me.lblRange1.Name = "lblRange1"
        Me.lblRange1.Size = New System.Drawing.Size(64, 20)
        Me.lblRange1.TabIndex = 14
        Me.lblRange1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMinRange
        '
        Me.lblMinRange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMinRange.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinRange.Location = New System.Drawing.Point(119, 155)
        Me.lblMinRange.Name = "lblMinRange"
        Me.lblMinRange.Size = New System.Drawing.Size(64, 20)
        Me.lblMinRange.TabIndex = 13
        Me.lblMinRange.Text = "0"
        '
        'btnWrite
        '
        Me.btnWrite.BackColor = System.Drawing.Color.BlueViolet
        Me.btnWrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWrite.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnWrite.Location = New System.Drawing.Point(481, 373)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(138, 44)
        Me.btnWrite.TabIndex = 5
        Me.btnWrite.Text = "Send Configuration"
        Me.btnWrite.UseVisualStyleBackColor = False
        '
        'btnDefWrite
        '
        Me.btnDefWrite.Location = New System.Drawing.Point(208, 376)
        Me.btnDefWrite.Name = "btnDefWrite"
        Me.btnDefWrite.Size = New System.Drawing.Size(100, 41)
        Me.btnDefWrite.TabIndex = 155
        Me.btnDefWrite.Text = "Initialise"
        Me.btnDefWrite.UseVisualStyleBackColor = True
        Me.btnDefWrite.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.BtnOn)
        Me.GroupBox7.Controls.Add(Me.lblSrNo)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.lblVersion)
        Me.GroupBox7.Controls.Add(Me.lblDevName)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(607, 120)
        Me.GroupBox7.TabIndex = 26
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "General Information"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(420, 51)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(92, 18)
        Me.Label32.TabIndex = 165
        Me.Label32.Text = "Port Status"
        '
        'BtnOn
        '
        Me.BtnOn.BackColor = System.Drawing.Color.ForestGreen
        Me.BtnOn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOn.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.BtnOn.Location = New System.Drawing.Point(518, 36)
        Me.BtnOn.Name = "BtnOn"
        Me.BtnOn.Size = New System.Drawing.Size(75, 45)
        Me.BtnOn.TabIndex = 164
        Me.BtnOn.TabStop = False
        Me.BtnOn.Text = "On"
        Me.BtnOn.UseVisualStyleBackColor = False
        '
        'lblSrNo
        '
        Me.lblSrNo.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrNo.Location = New System.Drawing.Point(120, 90)
        Me.lblSrNo.Name = "lblSrNo"
        Me.lblSrNo.Size = New System.Drawing.Size(212, 23)
        Me.lblSrNo.TabIndex = 163
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(14, 88)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 23)
        Me.Label17.TabIndex = 162
        Me.Label17.Text = "Serial No"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(120, 61)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(212, 23)
        Me.lblVersion.TabIndex = 4
        '
        'lblDevName
        '
        Me.lblDevName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDevName.Location = New System.Drawing.Point(120, 30)
        Me.lblDevName.Name = "lblDevName"
        Me.lblDevName.Size = New System.Drawing.Size(427, 23)
        Me.lblDevName.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 61)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 23)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "        Version"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Device Name"
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.Color.Green
        Me.btnRead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRead.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnRead.Location = New System.Drawing.Point(346, 374)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(129, 43)
        Me.btnRead.TabIndex = 4
        Me.btnRead.Text = "Read Configuration"
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'btn_writeParameter
        '
        Me.btn_writeParameter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_writeParameter.ForeColor = System.Drawing.Color.Black
        Me.btn_writeParameter.Location = New System.Drawing.Point(118, 376)
        Me.btn_writeParameter.Name = "btn_writeParameter"
        Me.btn_writeParameter.Size = New System.Drawing.Size(84, 23)
        Me.btn_writeParameter.TabIndex = 25
        Me.btn_writeParameter.Text = "Write"
        Me.btn_writeParameter.UseVisualStyleBackColor = False
        Me.btn_writeParameter.Visible = False
        '
        'btn_readParameters
        '
        Me.btn_readParameters.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_readParameters.Location = New System.Drawing.Point(12, 372)
        Me.btn_readParameters.Name = "btn_readParameters"
        Me.btn_readParameters.Size = New System.Drawing.Size(86, 27)
        Me.btn_readParameters.TabIndex = 24
        Me.btn_readParameters.Text = "Read"
        Me.btn_readParameters.UseVisualStyleBackColor = False
        Me.btn_readParameters.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 439)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(634, 22)
        Me.StatusStrip1.TabIndex = 154
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'stLabel1
        '
        Me.stLabel1.Name = "stLabel1"
        Me.stLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'BW1
        '
        Me.BW1.WorkerReportsProgress = True
        Me.BW1.WorkerSupportsCancellation = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(634, 461)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btn_readParameters)
        Me.Controls.Add(Me.btnDefWrite)
        Me.Controls.Add(Me.btn_writeParameter)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(650, 500)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Northwind HT Config Software"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtZeroOffsetInDegree As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblUnit5 As System.Windows.Forms.Label
    Friend WithEvents cmbSensorType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbUnit As System.Windows.Forms.ComboBox
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents stLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblDevName As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblUnit1 As System.Windows.Forms.Label
    Friend WithEvents lblUnit2 As System.Windows.Forms.Label
    Friend WithEvents lblUnit3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblUnit4 As System.Windows.Forms.Label
    Friend WithEvents txtLowerLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblRange2 As System.Windows.Forms.Label
    Friend WithEvents txtHigherLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblRange1 As System.Windows.Forms.Label
    Friend WithEvents lblMinRange As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_writeParameter As System.Windows.Forms.Button
    Friend WithEvents btn_readParameters As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblSrNo As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents BW1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnDefWrite As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BtnOn As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label

End Class
