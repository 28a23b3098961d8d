Option Explicit On 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.panel1 = New System.Windows.Forms.Panel
        Me.label19 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.m_Disable = New System.Windows.Forms.RadioButton
        Me.m_Enable = New System.Windows.Forms.RadioButton
        Me.m_TO = New System.Windows.Forms.ComboBox
        Me.m_Slot = New System.Windows.Forms.ComboBox
        Me.m_Addr = New System.Windows.Forms.ComboBox
        Me.m_BR = New System.Windows.Forms.ComboBox
        Me.m_CP = New System.Windows.Forms.ComboBox
        Me.label4 = New System.Windows.Forms.Label
        Me.label3 = New System.Windows.Forms.Label
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.lable1 = New System.Windows.Forms.Label
        Me.panel5 = New System.Windows.Forms.Panel
        Me.btnReadAllhVal = New System.Windows.Forms.Button
        Me.btnReadAllfVal = New System.Windows.Forms.Button
        Me.btnReadChhVal = New System.Windows.Forms.Button
        Me.btnReadChfVal = New System.Windows.Forms.Button
        Me.btnReadAllChHLhVal = New System.Windows.Forms.Button
        Me.btnReadAllChHLfVal = New System.Windows.Forms.Button
        Me.btnReadChHLhVal = New System.Windows.Forms.Button
        Me.btnReadChHLfVal = New System.Windows.Forms.Button
        Me.btnClrChHLVal = New System.Windows.Forms.Button
        Me.btnClrAllChHLVal = New System.Windows.Forms.Button
        Me.btnSetFullCal = New System.Windows.Forms.Button
        Me.btnSetZeroCal = New System.Windows.Forms.Button
        Me.btnGetModInitSta = New System.Windows.Forms.Button
        Me.btnGetModRstSta = New System.Windows.Forms.Button
        Me.btnGetModDBSta = New System.Windows.Forms.Button
        Me.btnSetWDTConfig = New System.Windows.Forms.Button
        Me.btn_hart_GetWDTConfig = New System.Windows.Forms.Button
        Me.btn_hart_RstWDTStatus = New System.Windows.Forms.Button
        Me.btn_hart_GetWDTStatus = New System.Windows.Forms.Button
        Me.btn_hart_Recv = New System.Windows.Forms.Button
        Me.btn_hart_Send = New System.Windows.Forms.Button
        Me.btnFWVer = New System.Windows.Forms.Button
        Me.btnGetName = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.m_Show = New System.Windows.Forms.StatusBar
        Me.panel1.SuspendLayout()
        Me.panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panel1.Controls.Add(Me.label19)
        Me.panel1.Controls.Add(Me.btnClose)
        Me.panel1.Controls.Add(Me.btnOpen)
        Me.panel1.Controls.Add(Me.m_Disable)
        Me.panel1.Controls.Add(Me.m_Enable)
        Me.panel1.Controls.Add(Me.m_TO)
        Me.panel1.Controls.Add(Me.m_Slot)
        Me.panel1.Controls.Add(Me.m_Addr)
        Me.panel1.Controls.Add(Me.m_BR)
        Me.panel1.Controls.Add(Me.m_CP)
        Me.panel1.Controls.Add(Me.label4)
        Me.panel1.Controls.Add(Me.label3)
        Me.panel1.Controls.Add(Me.label2)
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Controls.Add(Me.lable1)
        Me.panel1.Location = New System.Drawing.Point(16, 80)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(187, 307)
        '
        'label19
        '
        Me.label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label19.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.label19.Location = New System.Drawing.Point(27, 18)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(144, 20)
        Me.label19.Text = "[ ComPort Setting ]"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(101, 255)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(66, 27)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnOpen.Location = New System.Drawing.Point(17, 255)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(66, 27)
        Me.btnOpen.TabIndex = 12
        Me.btnOpen.Text = "Open"
        '
        'm_Disable
        '
        Me.m_Disable.Checked = True
        Me.m_Disable.Location = New System.Drawing.Point(107, 216)
        Me.m_Disable.Name = "m_Disable"
        Me.m_Disable.Size = New System.Drawing.Size(69, 19)
        Me.m_Disable.TabIndex = 11
        Me.m_Disable.Text = "Disable"
        '
        'm_Enable
        '
        Me.m_Enable.Location = New System.Drawing.Point(25, 216)
        Me.m_Enable.Name = "m_Enable"
        Me.m_Enable.Size = New System.Drawing.Size(64, 19)
        Me.m_Enable.TabIndex = 10
        Me.m_Enable.TabStop = False
        Me.m_Enable.Text = "Enable"
        '
        'm_TO
        '
        Me.m_TO.Location = New System.Drawing.Point(91, 173)
        Me.m_TO.Name = "m_TO"
        Me.m_TO.Size = New System.Drawing.Size(70, 23)
        Me.m_TO.TabIndex = 9
        '
        'm_Slot
        '
        Me.m_Slot.Items.Add("0")
        Me.m_Slot.Items.Add("1")
        Me.m_Slot.Items.Add("2")
        Me.m_Slot.Items.Add("3")
        Me.m_Slot.Items.Add("4")
        Me.m_Slot.Items.Add("5")
        Me.m_Slot.Items.Add("6")
        Me.m_Slot.Items.Add("7")
        Me.m_Slot.Items.Add("8")
        Me.m_Slot.Location = New System.Drawing.Point(91, 144)
        Me.m_Slot.Name = "m_Slot"
        Me.m_Slot.Size = New System.Drawing.Size(70, 23)
        Me.m_Slot.TabIndex = 8
        '
        'm_Addr
        '
        Me.m_Addr.Location = New System.Drawing.Point(91, 115)
        Me.m_Addr.Name = "m_Addr"
        Me.m_Addr.Size = New System.Drawing.Size(70, 23)
        Me.m_Addr.TabIndex = 7
        '
        'm_BR
        '
        Me.m_BR.Items.Add("1200")
        Me.m_BR.Items.Add("2400")
        Me.m_BR.Items.Add("4800")
        Me.m_BR.Items.Add("9600")
        Me.m_BR.Items.Add("19200")
        Me.m_BR.Items.Add("38400")
        Me.m_BR.Items.Add("57600")
        Me.m_BR.Items.Add("115200")
        Me.m_BR.Location = New System.Drawing.Point(91, 86)
        Me.m_BR.Name = "m_BR"
        Me.m_BR.Size = New System.Drawing.Size(70, 23)
        Me.m_BR.TabIndex = 6
        '
        'm_CP
        '
        Me.m_CP.Location = New System.Drawing.Point(91, 57)
        Me.m_CP.Name = "m_CP"
        Me.m_CP.Size = New System.Drawing.Size(70, 23)
        Me.m_CP.TabIndex = 5
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(21, 175)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(62, 19)
        Me.label4.Text = "TimeOut"
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(21, 146)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(62, 19)
        Me.label3.Text = "Slot"
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(21, 117)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(62, 19)
        Me.label2.Text = "Address"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(21, 88)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(62, 19)
        Me.label1.Text = "BaudRate"
        '
        'lable1
        '
        Me.lable1.Location = New System.Drawing.Point(21, 59)
        Me.lable1.Name = "lable1"
        Me.lable1.Size = New System.Drawing.Size(62, 19)
        Me.lable1.Text = "ComPort"
        '
        'panel5
        '
        Me.panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panel5.Controls.Add(Me.btnReadAllhVal)
        Me.panel5.Controls.Add(Me.btnReadAllfVal)
        Me.panel5.Controls.Add(Me.btnReadChhVal)
        Me.panel5.Controls.Add(Me.btnReadChfVal)
        Me.panel5.Controls.Add(Me.btnReadAllChHLhVal)
        Me.panel5.Controls.Add(Me.btnReadAllChHLfVal)
        Me.panel5.Controls.Add(Me.btnReadChHLhVal)
        Me.panel5.Controls.Add(Me.btnReadChHLfVal)
        Me.panel5.Controls.Add(Me.btnClrChHLVal)
        Me.panel5.Controls.Add(Me.btnClrAllChHLVal)
        Me.panel5.Controls.Add(Me.btnSetFullCal)
        Me.panel5.Controls.Add(Me.btnSetZeroCal)
        Me.panel5.Controls.Add(Me.btnGetModInitSta)
        Me.panel5.Controls.Add(Me.btnGetModRstSta)
        Me.panel5.Controls.Add(Me.btnGetModDBSta)
        Me.panel5.Controls.Add(Me.btnSetWDTConfig)
        Me.panel5.Controls.Add(Me.btn_hart_GetWDTConfig)
        Me.panel5.Controls.Add(Me.btn_hart_RstWDTStatus)
        Me.panel5.Controls.Add(Me.btn_hart_GetWDTStatus)
        Me.panel5.Controls.Add(Me.btn_hart_Recv)
        Me.panel5.Controls.Add(Me.btn_hart_Send)
        Me.panel5.Controls.Add(Me.btnFWVer)
        Me.panel5.Controls.Add(Me.btnGetName)
        Me.panel5.Location = New System.Drawing.Point(222, 17)
        Me.panel5.Name = "panel5"
        Me.panel5.Size = New System.Drawing.Size(396, 442)
        '
        'btnReadAllhVal
        '
        Me.btnReadAllhVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReadAllhVal.Location = New System.Drawing.Point(211, 396)
        Me.btnReadAllhVal.Name = "btnReadAllhVal"
        Me.btnReadAllhVal.Size = New System.Drawing.Size(145, 29)
        Me.btnReadAllhVal.TabIndex = 36
        Me.btnReadAllhVal.Text = "hart_ReadAllhVal"
        '
        'btnReadAllfVal
        '
        Me.btnReadAllfVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReadAllfVal.Location = New System.Drawing.Point(211, 361)
        Me.btnReadAllfVal.Name = "btnReadAllfVal"
        Me.btnReadAllfVal.Size = New System.Drawing.Size(145, 29)
        Me.btnReadAllfVal.TabIndex = 35
        Me.btnReadAllfVal.Text = "hart_ReadAllfVal"
        '
        'btnReadChhVal
        '
        Me.btnReadChhVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReadChhVal.Location = New System.Drawing.Point(211, 326)
        Me.btnReadChhVal.Name = "btnReadChhVal"
        Me.btnReadChhVal.Size = New System.Drawing.Size(145, 29)
        Me.btnReadChhVal.TabIndex = 34
        Me.btnReadChhVal.Text = "hart_ReadChhVal"
        '
        'btnReadChfVal
        '
        Me.btnReadChfVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReadChfVal.Location = New System.Drawing.Point(211, 291)
        Me.btnReadChfVal.Name = "btnReadChfVal"
        Me.btnReadChfVal.Size = New System.Drawing.Size(145, 29)
        Me.btnReadChfVal.TabIndex = 33
        Me.btnReadChfVal.Text = "hart_ReadChfVal"
        '
        'btnReadAllChHLhVal
        '
        Me.btnReadAllChHLhVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReadAllChHLhVal.Location = New System.Drawing.Point(211, 256)
        Me.btnReadAllChHLhVal.Name = "btnReadAllChHLhVal"
        Me.btnReadAllChHLhVal.Size = New System.Drawing.Size(145, 29)
        Me.btnReadAllChHLhVal.TabIndex = 32
        Me.btnReadAllChHLhVal.Text = "hart_ReadAllChHLhVal"
        '
        'btnReadAllChHLfVal
        '
        Me.btnReadAllChHLfVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReadAllChHLfVal.Location = New System.Drawing.Point(211, 221)
        Me.btnReadAllChHLfVal.Name = "btnReadAllChHLfVal"
        Me.btnReadAllChHLfVal.Size = New System.Drawing.Size(145, 29)
        Me.btnReadAllChHLfVal.TabIndex = 31
        Me.btnReadAllChHLfVal.Text = "hart_ReadAllChHLfVal"
        '
        'btnReadChHLhVal
        '
        Me.btnReadChHLhVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReadChHLhVal.Location = New System.Drawing.Point(211, 186)
        Me.btnReadChHLhVal.Name = "btnReadChHLhVal"
        Me.btnReadChHLhVal.Size = New System.Drawing.Size(145, 29)
        Me.btnReadChHLhVal.TabIndex = 30
        Me.btnReadChHLhVal.Text = "hart_ReadChHLhVal"
        '
        'btnReadChHLfVal
        '
        Me.btnReadChHLfVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReadChHLfVal.Location = New System.Drawing.Point(211, 151)
        Me.btnReadChHLfVal.Name = "btnReadChHLfVal"
        Me.btnReadChHLfVal.Size = New System.Drawing.Size(145, 29)
        Me.btnReadChHLfVal.TabIndex = 29
        Me.btnReadChHLfVal.Text = "hart_ReadChHLfVal"
        '
        'btnClrChHLVal
        '
        Me.btnClrChHLVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClrChHLVal.Location = New System.Drawing.Point(211, 116)
        Me.btnClrChHLVal.Name = "btnClrChHLVal"
        Me.btnClrChHLVal.Size = New System.Drawing.Size(145, 29)
        Me.btnClrChHLVal.TabIndex = 28
        Me.btnClrChHLVal.Text = "hart_ClrChHLVal"
        '
        'btnClrAllChHLVal
        '
        Me.btnClrAllChHLVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClrAllChHLVal.Location = New System.Drawing.Point(211, 81)
        Me.btnClrAllChHLVal.Name = "btnClrAllChHLVal"
        Me.btnClrAllChHLVal.Size = New System.Drawing.Size(145, 29)
        Me.btnClrAllChHLVal.TabIndex = 27
        Me.btnClrAllChHLVal.Text = "hart_ClrAllChHLVal"
        '
        'btnSetFullCal
        '
        Me.btnSetFullCal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetFullCal.Location = New System.Drawing.Point(211, 46)
        Me.btnSetFullCal.Name = "btnSetFullCal"
        Me.btnSetFullCal.Size = New System.Drawing.Size(145, 29)
        Me.btnSetFullCal.TabIndex = 26
        Me.btnSetFullCal.Text = "hart_SetFullCal"
        '
        'btnSetZeroCal
        '
        Me.btnSetZeroCal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetZeroCal.Location = New System.Drawing.Point(211, 11)
        Me.btnSetZeroCal.Name = "btnSetZeroCal"
        Me.btnSetZeroCal.Size = New System.Drawing.Size(145, 29)
        Me.btnSetZeroCal.TabIndex = 25
        Me.btnSetZeroCal.Text = "hart_SetZeroCal"
        '
        'btnGetModInitSta
        '
        Me.btnGetModInitSta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGetModInitSta.Location = New System.Drawing.Point(44, 116)
        Me.btnGetModInitSta.Name = "btnGetModInitSta"
        Me.btnGetModInitSta.Size = New System.Drawing.Size(145, 29)
        Me.btnGetModInitSta.TabIndex = 24
        Me.btnGetModInitSta.Text = "hart_GetModInitSta"
        '
        'btnGetModRstSta
        '
        Me.btnGetModRstSta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGetModRstSta.Location = New System.Drawing.Point(44, 81)
        Me.btnGetModRstSta.Name = "btnGetModRstSta"
        Me.btnGetModRstSta.Size = New System.Drawing.Size(145, 29)
        Me.btnGetModRstSta.TabIndex = 23
        Me.btnGetModRstSta.Text = "hart_GetModRstSta"
        '
        'btnGetModDBSta
        '
        Me.btnGetModDBSta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGetModDBSta.Location = New System.Drawing.Point(44, 151)
        Me.btnGetModDBSta.Name = "btnGetModDBSta"
        Me.btnGetModDBSta.Size = New System.Drawing.Size(145, 29)
        Me.btnGetModDBSta.TabIndex = 22
        Me.btnGetModDBSta.Text = "hart_GetModDBSta"
        '
        'btnSetWDTConfig
        '
        Me.btnSetWDTConfig.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetWDTConfig.Location = New System.Drawing.Point(44, 361)
        Me.btnSetWDTConfig.Name = "btnSetWDTConfig"
        Me.btnSetWDTConfig.Size = New System.Drawing.Size(145, 29)
        Me.btnSetWDTConfig.TabIndex = 21
        Me.btnSetWDTConfig.Text = "hart_SetWDTConfig"
        '
        'btn_hart_GetWDTConfig
        '
        Me.btn_hart_GetWDTConfig.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_hart_GetWDTConfig.Location = New System.Drawing.Point(44, 326)
        Me.btn_hart_GetWDTConfig.Name = "btn_hart_GetWDTConfig"
        Me.btn_hart_GetWDTConfig.Size = New System.Drawing.Size(145, 29)
        Me.btn_hart_GetWDTConfig.TabIndex = 20
        Me.btn_hart_GetWDTConfig.Text = "hart_GetWDTConfig"
        '
        'btn_hart_RstWDTStatus
        '
        Me.btn_hart_RstWDTStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_hart_RstWDTStatus.Location = New System.Drawing.Point(44, 291)
        Me.btn_hart_RstWDTStatus.Name = "btn_hart_RstWDTStatus"
        Me.btn_hart_RstWDTStatus.Size = New System.Drawing.Size(145, 29)
        Me.btn_hart_RstWDTStatus.TabIndex = 19
        Me.btn_hart_RstWDTStatus.Text = "hart_RstWDTStatus"
        '
        'btn_hart_GetWDTStatus
        '
        Me.btn_hart_GetWDTStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_hart_GetWDTStatus.Location = New System.Drawing.Point(44, 256)
        Me.btn_hart_GetWDTStatus.Name = "btn_hart_GetWDTStatus"
        Me.btn_hart_GetWDTStatus.Size = New System.Drawing.Size(145, 29)
        Me.btn_hart_GetWDTStatus.TabIndex = 18
        Me.btn_hart_GetWDTStatus.Text = "hart_GetWDTStatus"
        '
        'btn_hart_Recv
        '
        Me.btn_hart_Recv.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_hart_Recv.Location = New System.Drawing.Point(44, 221)
        Me.btn_hart_Recv.Name = "btn_hart_Recv"
        Me.btn_hart_Recv.Size = New System.Drawing.Size(145, 29)
        Me.btn_hart_Recv.TabIndex = 17
        Me.btn_hart_Recv.Text = "hart_Recv"
        '
        'btn_hart_Send
        '
        Me.btn_hart_Send.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_hart_Send.Location = New System.Drawing.Point(44, 186)
        Me.btn_hart_Send.Name = "btn_hart_Send"
        Me.btn_hart_Send.Size = New System.Drawing.Size(145, 29)
        Me.btn_hart_Send.TabIndex = 16
        Me.btn_hart_Send.Text = "hart_Send"
        '
        'btnFWVer
        '
        Me.btnFWVer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFWVer.Location = New System.Drawing.Point(44, 46)
        Me.btnFWVer.Name = "btnFWVer"
        Me.btnFWVer.Size = New System.Drawing.Size(145, 29)
        Me.btnFWVer.TabIndex = 15
        Me.btnFWVer.Text = "hart_GetFwVersion"
        '
        'btnGetName
        '
        Me.btnGetName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGetName.Location = New System.Drawing.Point(44, 11)
        Me.btnGetName.Name = "btnGetName"
        Me.btnGetName.Size = New System.Drawing.Size(145, 29)
        Me.btnGetName.TabIndex = 14
        Me.btnGetName.Text = "hart_GetModuleName"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 0)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Text = "StatusBar1"
        '
        'm_Show
        '
        Me.m_Show.Location = New System.Drawing.Point(0, 476)
        Me.m_Show.Name = "m_Show"
        Me.m_Show.Size = New System.Drawing.Size(638, 24)
        Me.m_Show.Text = "StatusBar"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(638, 500)
        Me.Controls.Add(Me.m_Show)
        Me.Controls.Add(Me.panel5)
        Me.Controls.Add(Me.panel1)
        Me.Menu = Me.mainMenu1
        Me.Name = "Form1"
        Me.Text = "I-87H17W_HART_Demo (VBnet) - v2.00"
        Me.panel1.ResumeLayout(False)
        Me.panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Private WithEvents panel1 As System.Windows.Forms.Panel
    Private WithEvents label19 As System.Windows.Forms.Label
    Private WithEvents btnClose As System.Windows.Forms.Button
    Private WithEvents btnOpen As System.Windows.Forms.Button
    Private WithEvents m_Disable As System.Windows.Forms.RadioButton
    Private WithEvents m_Enable As System.Windows.Forms.RadioButton
    Private WithEvents m_TO As System.Windows.Forms.ComboBox
    Private WithEvents m_Slot As System.Windows.Forms.ComboBox
    Private WithEvents m_Addr As System.Windows.Forms.ComboBox
    Private WithEvents m_BR As System.Windows.Forms.ComboBox
    Private WithEvents m_CP As System.Windows.Forms.ComboBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents lable1 As System.Windows.Forms.Label
    Private WithEvents panel5 As System.Windows.Forms.Panel
    Private WithEvents btnReadAllhVal As System.Windows.Forms.Button
    Private WithEvents btnReadAllfVal As System.Windows.Forms.Button
    Private WithEvents btnReadChhVal As System.Windows.Forms.Button
    Private WithEvents btnReadChfVal As System.Windows.Forms.Button
    Private WithEvents btnReadAllChHLhVal As System.Windows.Forms.Button
    Private WithEvents btnReadAllChHLfVal As System.Windows.Forms.Button
    Private WithEvents btnReadChHLhVal As System.Windows.Forms.Button
    Private WithEvents btnReadChHLfVal As System.Windows.Forms.Button
    Private WithEvents btnClrChHLVal As System.Windows.Forms.Button
    Private WithEvents btnClrAllChHLVal As System.Windows.Forms.Button
    Private WithEvents btnSetFullCal As System.Windows.Forms.Button
    Private WithEvents btnSetZeroCal As System.Windows.Forms.Button
    Private WithEvents btnGetModInitSta As System.Windows.Forms.Button
    Private WithEvents btnGetModRstSta As System.Windows.Forms.Button
    Private WithEvents btnGetModDBSta As System.Windows.Forms.Button
    Private WithEvents btnSetWDTConfig As System.Windows.Forms.Button
    Private WithEvents btn_hart_GetWDTConfig As System.Windows.Forms.Button
    Private WithEvents btn_hart_RstWDTStatus As System.Windows.Forms.Button
    Private WithEvents btn_hart_GetWDTStatus As System.Windows.Forms.Button
    Private WithEvents btn_hart_Recv As System.Windows.Forms.Button
    Private WithEvents btn_hart_Send As System.Windows.Forms.Button
    Private WithEvents btnFWVer As System.Windows.Forms.Button
    Private WithEvents btnGetName As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents m_Show As System.Windows.Forms.StatusBar
End Class
