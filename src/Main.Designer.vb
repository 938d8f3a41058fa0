<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.LabTempUnit1 = New System.Windows.Forms.Label
        Me.LabTempUnit0 = New System.Windows.Forms.Label
        Me.BtnSetTypeInfo = New System.Windows.Forms.Button
        Me.BtnReadTypeInfo = New System.Windows.Forms.Button
        Me.CombUnit = New System.Windows.Forms.ComboBox
        Me.CombType = New System.Windows.Forms.ComboBox
        Me.TxtRangeHigh = New System.Windows.Forms.TextBox
        Me.TxtRangeLow = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GrpStep42 = New System.Windows.Forms.GroupBox
        Me.BtnSetOhms = New System.Windows.Forms.Button
        Me.BtnReadOhms = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.TxtShow100Ohms = New System.Windows.Forms.TextBox
        Me.LabPtShow = New System.Windows.Forms.Label
        Me.GrpStep41 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.BtnCalibration_50V = New System.Windows.Forms.Button
        Me.BtnCalibration_0V = New System.Windows.Forms.Button
        Me.BtnReadV = New System.Windows.Forms.Button
        Me.TxtShowV = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GrpStep43 = New System.Windows.Forms.GroupBox
        Me.BtnCalibrationBCTemp = New System.Windows.Forms.Button
        Me.BtnReadBCTemp = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.TxtBCTemp = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.GrpStep6 = New System.Windows.Forms.GroupBox
        Me.LabMainUnit = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnStop = New System.Windows.Forms.Button
        Me.BtnStart = New System.Windows.Forms.Button
        Me.TxtShowBCTemp = New System.Windows.Forms.TextBox
        Me.TxtShowMainValue = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TxtShowMainTemp = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GrpStep52 = New System.Windows.Forms.GroupBox
        Me.BtnStatasCalibration = New System.Windows.Forms.Button
        Me.BtnCalibrationOut = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.TxtIoutValue = New System.Windows.Forms.TextBox
        Me.Rad12mA = New System.Windows.Forms.RadioButton
        Me.Rad20_1mA = New System.Windows.Forms.RadioButton
        Me.Rad8mA = New System.Windows.Forms.RadioButton
        Me.Rad20mA = New System.Windows.Forms.RadioButton
        Me.Rad4mA = New System.Windows.Forms.RadioButton
        Me.Rad16mA = New System.Windows.Forms.RadioButton
        Me.Rad3_9mA = New System.Windows.Forms.RadioButton
        Me.BtnIoutTest = New System.Windows.Forms.Button
        Me.GrpStep51 = New System.Windows.Forms.GroupBox
        Me.BtnStatasIoutTest = New System.Windows.Forms.Button
        Me.BtnCalibrationIout = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtRealI = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.CombIout = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.BtnSetTempOffset = New System.Windows.Forms.Button
        Me.BtnReadTempOffset = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.TxtTempOffset = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.BtnCOM = New System.Windows.Forms.Button
        Me.CombCOM = New System.Windows.Forms.ComboBox
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerOut = New System.Windows.Forms.Timer(Me.components)
        Me.Label12 = New System.Windows.Forms.Label
        Me.LabStatus = New System.Windows.Forms.Label
        Me.BtnReadParam = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GrpStep42.SuspendLayout()
        Me.GrpStep41.SuspendLayout()
        Me.GrpStep43.SuspendLayout()
        Me.GrpStep6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GrpStep52.SuspendLayout()
        Me.GrpStep51.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(684, 108)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LabTempUnit1)
        Me.GroupBox4.Controls.Add(Me.LabTempUnit0)
        Me.GroupBox4.Controls.Add(Me.BtnSetTypeInfo)
        Me.GroupBox4.Controls.Add(Me.BtnReadTypeInfo)
        Me.GroupBox4.Controls.Add(Me.CombUnit)
        Me.GroupBox4.Controls.Add(Me.CombType)
        Me.GroupBox4.Controls.Add(Me.TxtRangeHigh)
        Me.GroupBox4.Controls.Add(Me.TxtRangeLow)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 125)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(204, 175)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Step1-组态设置"
        '
        'LabTempUnit1
        '
        Me.LabTempUnit1.AutoSize = True
        Me.LabTempUnit1.Location = New System.Drawing.Point(178, 114)
        Me.LabTempUnit1.Name = "LabTempUnit1"
        Me.LabTempUnit1.Size = New System.Drawing.Size(17, 12)
        Me.LabTempUnit1.TabIndex = 16
        Me.LabTempUnit1.Text = "℃"
        '
        'LabTempUnit0
        '
        Me.LabTempUnit0.AutoSize = True
        Me.LabTempUnit0.Location = New System.Drawing.Point(178, 85)
        Me.LabTempUnit0.Name = "LabTempUnit0"
        Me.LabTempUnit0.Size = New System.Drawing.Size(17, 12)
        Me.LabTempUnit0.TabIndex = 15
        Me.LabTempUnit0.Text = "℃"
        '
        'BtnSetTypeInfo
        '
        Me.BtnSetTypeInfo.Location = New System.Drawing.Point(118, 139)
        Me.BtnSetTypeInfo.Name = "BtnSetTypeInfo"
        Me.BtnSetTypeInfo.Size = New System.Drawing.Size(58, 27)
        Me.BtnSetTypeInfo.TabIndex = 14
        Me.BtnSetTypeInfo.Text = "下  载"
        Me.BtnSetTypeInfo.UseVisualStyleBackColor = True
        '
        'BtnReadTypeInfo
        '
        Me.BtnReadTypeInfo.Location = New System.Drawing.Point(24, 139)
        Me.BtnReadTypeInfo.Name = "BtnReadTypeInfo"
        Me.BtnReadTypeInfo.Size = New System.Drawing.Size(58, 27)
        Me.BtnReadTypeInfo.TabIndex = 13
        Me.BtnReadTypeInfo.Text = "读  取"
        Me.BtnReadTypeInfo.UseVisualStyleBackColor = True
        '
        'CombUnit
        '
        Me.CombUnit.Enabled = False
        Me.CombUnit.FormattingEnabled = True
        Me.CombUnit.Location = New System.Drawing.Point(91, 52)
        Me.CombUnit.Name = "CombUnit"
        Me.CombUnit.Size = New System.Drawing.Size(85, 20)
        Me.CombUnit.TabIndex = 12
        '
        'CombType
        '
        Me.CombType.FormattingEnabled = True
        Me.CombType.Location = New System.Drawing.Point(91, 24)
        Me.CombType.Name = "CombType"
        Me.CombType.Size = New System.Drawing.Size(85, 20)
        Me.CombType.TabIndex = 11
        '
        'TxtRangeHigh
        '
        Me.TxtRangeHigh.Location = New System.Drawing.Point(91, 109)
        Me.TxtRangeHigh.Name = "TxtRangeHigh"
        Me.TxtRangeHigh.Size = New System.Drawing.Size(85, 21)
        Me.TxtRangeHigh.TabIndex = 10
        '
        'TxtRangeLow
        '
        Me.TxtRangeLow.Location = New System.Drawing.Point(91, 80)
        Me.TxtRangeLow.Name = "TxtRangeLow"
        Me.TxtRangeLow.Size = New System.Drawing.Size(85, 21)
        Me.TxtRangeLow.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 113)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "变送上限："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "变送下限："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "温度单位："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "分度号："
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GrpStep42)
        Me.GroupBox5.Controls.Add(Me.GrpStep41)
        Me.GroupBox5.Controls.Add(Me.GrpStep43)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 391)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(438, 181)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Step3-变送器输入校准"
        '
        'GrpStep42
        '
        Me.GrpStep42.Controls.Add(Me.BtnSetOhms)
        Me.GrpStep42.Controls.Add(Me.BtnReadOhms)
        Me.GrpStep42.Controls.Add(Me.Label13)
        Me.GrpStep42.Controls.Add(Me.TxtShow100Ohms)
        Me.GrpStep42.Controls.Add(Me.LabPtShow)
        Me.GrpStep42.Location = New System.Drawing.Point(190, 15)
        Me.GrpStep42.Name = "GrpStep42"
        Me.GrpStep42.Size = New System.Drawing.Size(204, 158)
        Me.GrpStep42.TabIndex = 13
        Me.GrpStep42.TabStop = False
        Me.GrpStep42.Text = "Step3.2-热电阻校准"
        '
        'BtnSetOhms
        '
        Me.BtnSetOhms.Location = New System.Drawing.Point(104, 121)
        Me.BtnSetOhms.Name = "BtnSetOhms"
        Me.BtnSetOhms.Size = New System.Drawing.Size(65, 26)
        Me.BtnSetOhms.TabIndex = 8
        Me.BtnSetOhms.Text = "校  准"
        Me.BtnSetOhms.UseVisualStyleBackColor = True
        '
        'BtnReadOhms
        '
        Me.BtnReadOhms.Location = New System.Drawing.Point(17, 120)
        Me.BtnReadOhms.Name = "BtnReadOhms"
        Me.BtnReadOhms.Size = New System.Drawing.Size(65, 26)
        Me.BtnReadOhms.TabIndex = 7
        Me.BtnReadOhms.Text = "读  取"
        Me.BtnReadOhms.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(152, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Ω"
        '
        'TxtShow100Ohms
        '
        Me.TxtShow100Ohms.Location = New System.Drawing.Point(46, 91)
        Me.TxtShow100Ohms.Name = "TxtShow100Ohms"
        Me.TxtShow100Ohms.Size = New System.Drawing.Size(100, 21)
        Me.TxtShow100Ohms.TabIndex = 2
        '
        'LabPtShow
        '
        Me.LabPtShow.Location = New System.Drawing.Point(6, 20)
        Me.LabPtShow.Name = "LabPtShow"
        Me.LabPtShow.Size = New System.Drawing.Size(179, 68)
        Me.LabPtShow.TabIndex = 0
        Me.LabPtShow.Text = "此步骤校准热电阻恒流源：以三线制热电阻方式在传感器插座上接入0.01%精度100Ω电阻，读取并等待阻值稳定，单击校准按钮。"
        '
        'GrpStep41
        '
        Me.GrpStep41.Controls.Add(Me.Label11)
        Me.GrpStep41.Controls.Add(Me.BtnCalibration_50V)
        Me.GrpStep41.Controls.Add(Me.BtnCalibration_0V)
        Me.GrpStep41.Controls.Add(Me.BtnReadV)
        Me.GrpStep41.Controls.Add(Me.TxtShowV)
        Me.GrpStep41.Controls.Add(Me.Label10)
        Me.GrpStep41.Location = New System.Drawing.Point(15, 20)
        Me.GrpStep41.Name = "GrpStep41"
        Me.GrpStep41.Size = New System.Drawing.Size(206, 155)
        Me.GrpStep41.TabIndex = 5
        Me.GrpStep41.TabStop = False
        Me.GrpStep41.Text = "Step3.1-热电偶校准"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(85, 98)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "mV"
        '
        'BtnCalibration_50V
        '
        Me.BtnCalibration_50V.Location = New System.Drawing.Point(119, 123)
        Me.BtnCalibration_50V.Name = "BtnCalibration_50V"
        Me.BtnCalibration_50V.Size = New System.Drawing.Size(65, 26)
        Me.BtnCalibration_50V.TabIndex = 4
        Me.BtnCalibration_50V.Text = "50mV校准"
        Me.BtnCalibration_50V.UseVisualStyleBackColor = True
        '
        'BtnCalibration_0V
        '
        Me.BtnCalibration_0V.Location = New System.Drawing.Point(14, 123)
        Me.BtnCalibration_0V.Name = "BtnCalibration_0V"
        Me.BtnCalibration_0V.Size = New System.Drawing.Size(65, 26)
        Me.BtnCalibration_0V.TabIndex = 3
        Me.BtnCalibration_0V.Text = "0mV校准"
        Me.BtnCalibration_0V.UseVisualStyleBackColor = True
        '
        'BtnReadV
        '
        Me.BtnReadV.Location = New System.Drawing.Point(119, 90)
        Me.BtnReadV.Name = "BtnReadV"
        Me.BtnReadV.Size = New System.Drawing.Size(65, 26)
        Me.BtnReadV.TabIndex = 2
        Me.BtnReadV.Text = "读  取"
        Me.BtnReadV.UseVisualStyleBackColor = True
        '
        'TxtShowV
        '
        Me.TxtShowV.Location = New System.Drawing.Point(14, 93)
        Me.TxtShowV.Name = "TxtShowV"
        Me.TxtShowV.Size = New System.Drawing.Size(65, 21)
        Me.TxtShowV.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(198, 70)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "此步骤校准单片机的电压采样：首先在线路板的O+、O-两端输入0mV电压，读取并等待采样电压稳定以后，单击0mV校准按钮进行校准；同理，O+、O-输入50mV后，进行50mV校准。"
        '
        'GrpStep43
        '
        Me.GrpStep43.Controls.Add(Me.BtnCalibrationBCTemp)
        Me.GrpStep43.Controls.Add(Me.BtnReadBCTemp)
        Me.GrpStep43.Controls.Add(Me.Label15)
        Me.GrpStep43.Controls.Add(Me.TxtBCTemp)
        Me.GrpStep43.Controls.Add(Me.Label14)
        Me.GrpStep43.Location = New System.Drawing.Point(238, 19)
        Me.GrpStep43.Name = "GrpStep43"
        Me.GrpStep43.Size = New System.Drawing.Size(194, 156)
        Me.GrpStep43.TabIndex = 7
        Me.GrpStep43.TabStop = False
        Me.GrpStep43.Text = "Step3.3-补偿温度校准"
        '
        'BtnCalibrationBCTemp
        '
        Me.BtnCalibrationBCTemp.Location = New System.Drawing.Point(109, 123)
        Me.BtnCalibrationBCTemp.Name = "BtnCalibrationBCTemp"
        Me.BtnCalibrationBCTemp.Size = New System.Drawing.Size(65, 26)
        Me.BtnCalibrationBCTemp.TabIndex = 12
        Me.BtnCalibrationBCTemp.Text = "校  准"
        Me.BtnCalibrationBCTemp.UseVisualStyleBackColor = True
        '
        'BtnReadBCTemp
        '
        Me.BtnReadBCTemp.Location = New System.Drawing.Point(18, 123)
        Me.BtnReadBCTemp.Name = "BtnReadBCTemp"
        Me.BtnReadBCTemp.Size = New System.Drawing.Size(65, 26)
        Me.BtnReadBCTemp.TabIndex = 11
        Me.BtnReadBCTemp.Text = "读  取"
        Me.BtnReadBCTemp.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(139, 94)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "℃"
        '
        'TxtBCTemp
        '
        Me.TxtBCTemp.Location = New System.Drawing.Point(50, 91)
        Me.TxtBCTemp.Name = "TxtBCTemp"
        Me.TxtBCTemp.Size = New System.Drawing.Size(83, 21)
        Me.TxtBCTemp.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(20, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(164, 68)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "此步骤校准热电偶补偿温度：精确测量当前环境温度，如果读取补偿温度有偏差，请输入实测温度，并单击修正，完成补偿温度修正。"
        '
        'GrpStep6
        '
        Me.GrpStep6.Controls.Add(Me.LabMainUnit)
        Me.GrpStep6.Controls.Add(Me.Label2)
        Me.GrpStep6.Controls.Add(Me.Label1)
        Me.GrpStep6.Controls.Add(Me.BtnStop)
        Me.GrpStep6.Controls.Add(Me.BtnStart)
        Me.GrpStep6.Controls.Add(Me.TxtShowBCTemp)
        Me.GrpStep6.Controls.Add(Me.TxtShowMainValue)
        Me.GrpStep6.Controls.Add(Me.Label22)
        Me.GrpStep6.Controls.Add(Me.TxtShowMainTemp)
        Me.GrpStep6.Controls.Add(Me.Label21)
        Me.GrpStep6.Controls.Add(Me.Label23)
        Me.GrpStep6.Location = New System.Drawing.Point(234, 125)
        Me.GrpStep6.Name = "GrpStep6"
        Me.GrpStep6.Size = New System.Drawing.Size(216, 175)
        Me.GrpStep6.TabIndex = 8
        Me.GrpStep6.TabStop = False
        Me.GrpStep6.Text = "实时状态监测"
        '
        'LabMainUnit
        '
        Me.LabMainUnit.AutoSize = True
        Me.LabMainUnit.Location = New System.Drawing.Point(184, 75)
        Me.LabMainUnit.Name = "LabMainUnit"
        Me.LabMainUnit.Size = New System.Drawing.Size(17, 12)
        Me.LabMainUnit.TabIndex = 18
        Me.LabMainUnit.Text = "Ω"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(184, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "℃"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(184, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "℃"
        '
        'BtnStop
        '
        Me.BtnStop.Location = New System.Drawing.Point(136, 141)
        Me.BtnStop.Name = "BtnStop"
        Me.BtnStop.Size = New System.Drawing.Size(68, 25)
        Me.BtnStop.TabIndex = 15
        Me.BtnStop.Text = "停  止"
        Me.BtnStop.UseVisualStyleBackColor = True
        '
        'BtnStart
        '
        Me.BtnStart.Location = New System.Drawing.Point(36, 141)
        Me.BtnStart.Name = "BtnStart"
        Me.BtnStart.Size = New System.Drawing.Size(68, 25)
        Me.BtnStart.TabIndex = 14
        Me.BtnStart.Text = "启  动"
        Me.BtnStart.UseVisualStyleBackColor = True
        '
        'TxtShowBCTemp
        '
        Me.TxtShowBCTemp.Location = New System.Drawing.Point(98, 109)
        Me.TxtShowBCTemp.Name = "TxtShowBCTemp"
        Me.TxtShowBCTemp.ReadOnly = True
        Me.TxtShowBCTemp.Size = New System.Drawing.Size(80, 21)
        Me.TxtShowBCTemp.TabIndex = 12
        '
        'TxtShowMainValue
        '
        Me.TxtShowMainValue.Location = New System.Drawing.Point(97, 70)
        Me.TxtShowMainValue.Name = "TxtShowMainValue"
        Me.TxtShowMainValue.ReadOnly = True
        Me.TxtShowMainValue.Size = New System.Drawing.Size(81, 21)
        Me.TxtShowMainValue.TabIndex = 11
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(25, 75)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 12)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "主变量电量："
        '
        'TxtShowMainTemp
        '
        Me.TxtShowMainTemp.Location = New System.Drawing.Point(97, 32)
        Me.TxtShowMainTemp.Name = "TxtShowMainTemp"
        Me.TxtShowMainTemp.ReadOnly = True
        Me.TxtShowMainTemp.Size = New System.Drawing.Size(81, 21)
        Me.TxtShowMainTemp.TabIndex = 9
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(25, 36)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(77, 12)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "主变量温度："
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(3, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(101, 12)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "热电偶补偿温度："
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.GrpStep51)
        Me.GroupBox8.Location = New System.Drawing.Point(456, 125)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(241, 175)
        Me.GroupBox8.TabIndex = 9
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Step2-电流环校准"
        '
        'GrpStep52
        '
        Me.GrpStep52.Controls.Add(Me.BtnStatasCalibration)
        Me.GrpStep52.Controls.Add(Me.BtnCalibrationOut)
        Me.GrpStep52.Controls.Add(Me.Label20)
        Me.GrpStep52.Controls.Add(Me.TxtIoutValue)
        Me.GrpStep52.Controls.Add(Me.Rad12mA)
        Me.GrpStep52.Controls.Add(Me.Rad20_1mA)
        Me.GrpStep52.Controls.Add(Me.Rad8mA)
        Me.GrpStep52.Controls.Add(Me.Rad20mA)
        Me.GrpStep52.Controls.Add(Me.Rad4mA)
        Me.GrpStep52.Controls.Add(Me.Rad16mA)
        Me.GrpStep52.Controls.Add(Me.Rad3_9mA)
        Me.GrpStep52.Controls.Add(Me.BtnIoutTest)
        Me.GrpStep52.Location = New System.Drawing.Point(467, 391)
        Me.GrpStep52.Name = "GrpStep52"
        Me.GrpStep52.Size = New System.Drawing.Size(220, 175)
        Me.GrpStep52.TabIndex = 9
        Me.GrpStep52.TabStop = False
        Me.GrpStep52.Text = "Step2.2-电流环输出测试"
        '
        'BtnStatasCalibration
        '
        Me.BtnStatasCalibration.Location = New System.Drawing.Point(155, 19)
        Me.BtnStatasCalibration.Name = "BtnStatasCalibration"
        Me.BtnStatasCalibration.Size = New System.Drawing.Size(59, 25)
        Me.BtnStatasCalibration.TabIndex = 20
        Me.BtnStatasCalibration.Text = "《==="
        Me.BtnStatasCalibration.UseVisualStyleBackColor = True
        '
        'BtnCalibrationOut
        '
        Me.BtnCalibrationOut.Location = New System.Drawing.Point(135, 148)
        Me.BtnCalibrationOut.Name = "BtnCalibrationOut"
        Me.BtnCalibrationOut.Size = New System.Drawing.Size(68, 25)
        Me.BtnCalibrationOut.TabIndex = 18
        Me.BtnCalibrationOut.Text = "完成校正"
        Me.BtnCalibrationOut.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(152, 115)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(17, 12)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "mA"
        '
        'TxtIoutValue
        '
        Me.TxtIoutValue.Location = New System.Drawing.Point(87, 112)
        Me.TxtIoutValue.Name = "TxtIoutValue"
        Me.TxtIoutValue.Size = New System.Drawing.Size(62, 21)
        Me.TxtIoutValue.TabIndex = 16
        '
        'Rad12mA
        '
        Me.Rad12mA.AutoSize = True
        Me.Rad12mA.Location = New System.Drawing.Point(16, 118)
        Me.Rad12mA.Name = "Rad12mA"
        Me.Rad12mA.Size = New System.Drawing.Size(47, 16)
        Me.Rad12mA.TabIndex = 15
        Me.Rad12mA.TabStop = True
        Me.Rad12mA.Text = "12mA"
        Me.Rad12mA.UseVisualStyleBackColor = True
        '
        'Rad20_1mA
        '
        Me.Rad20_1mA.AutoSize = True
        Me.Rad20_1mA.Location = New System.Drawing.Point(87, 87)
        Me.Rad20_1mA.Name = "Rad20_1mA"
        Me.Rad20_1mA.Size = New System.Drawing.Size(59, 16)
        Me.Rad20_1mA.TabIndex = 14
        Me.Rad20_1mA.TabStop = True
        Me.Rad20_1mA.Text = "20.1mA"
        Me.Rad20_1mA.UseVisualStyleBackColor = True
        '
        'Rad8mA
        '
        Me.Rad8mA.AutoSize = True
        Me.Rad8mA.Location = New System.Drawing.Point(16, 87)
        Me.Rad8mA.Name = "Rad8mA"
        Me.Rad8mA.Size = New System.Drawing.Size(41, 16)
        Me.Rad8mA.TabIndex = 13
        Me.Rad8mA.TabStop = True
        Me.Rad8mA.Text = "8mA"
        Me.Rad8mA.UseVisualStyleBackColor = True
        '
        'Rad20mA
        '
        Me.Rad20mA.AutoSize = True
        Me.Rad20mA.Location = New System.Drawing.Point(87, 55)
        Me.Rad20mA.Name = "Rad20mA"
        Me.Rad20mA.Size = New System.Drawing.Size(47, 16)
        Me.Rad20mA.TabIndex = 12
        Me.Rad20mA.TabStop = True
        Me.Rad20mA.Text = "20mA"
        Me.Rad20mA.UseVisualStyleBackColor = True
        '
        'Rad4mA
        '
        Me.Rad4mA.AutoSize = True
        Me.Rad4mA.Location = New System.Drawing.Point(16, 56)
        Me.Rad4mA.Name = "Rad4mA"
        Me.Rad4mA.Size = New System.Drawing.Size(41, 16)
        Me.Rad4mA.TabIndex = 11
        Me.Rad4mA.TabStop = True
        Me.Rad4mA.Text = "4mA"
        Me.Rad4mA.UseVisualStyleBackColor = True
        '
        'Rad16mA
        '
        Me.Rad16mA.AutoSize = True
        Me.Rad16mA.Location = New System.Drawing.Point(87, 23)
        Me.Rad16mA.Name = "Rad16mA"
        Me.Rad16mA.Size = New System.Drawing.Size(47, 16)
        Me.Rad16mA.TabIndex = 10
        Me.Rad16mA.TabStop = True
        Me.Rad16mA.Text = "16mA"
        Me.Rad16mA.UseVisualStyleBackColor = True
        '
        'Rad3_9mA
        '
        Me.Rad3_9mA.AutoSize = True
        Me.Rad3_9mA.Location = New System.Drawing.Point(16, 25)
        Me.Rad3_9mA.Name = "Rad3_9mA"
        Me.Rad3_9mA.Size = New System.Drawing.Size(53, 16)
        Me.Rad3_9mA.TabIndex = 9
        Me.Rad3_9mA.TabStop = True
        Me.Rad3_9mA.Text = "3.9mA"
        Me.Rad3_9mA.UseVisualStyleBackColor = True
        '
        'BtnIoutTest
        '
        Me.BtnIoutTest.Location = New System.Drawing.Point(12, 148)
        Me.BtnIoutTest.Name = "BtnIoutTest"
        Me.BtnIoutTest.Size = New System.Drawing.Size(56, 23)
        Me.BtnIoutTest.TabIndex = 8
        Me.BtnIoutTest.Text = "测  试"
        Me.BtnIoutTest.UseVisualStyleBackColor = True
        '
        'GrpStep51
        '
        Me.GrpStep51.Controls.Add(Me.BtnStatasIoutTest)
        Me.GrpStep51.Controls.Add(Me.BtnCalibrationIout)
        Me.GrpStep51.Controls.Add(Me.Label19)
        Me.GrpStep51.Controls.Add(Me.TxtRealI)
        Me.GrpStep51.Controls.Add(Me.Label18)
        Me.GrpStep51.Controls.Add(Me.Label17)
        Me.GrpStep51.Controls.Add(Me.CombIout)
        Me.GrpStep51.Controls.Add(Me.Label16)
        Me.GrpStep51.Location = New System.Drawing.Point(6, 20)
        Me.GrpStep51.Name = "GrpStep51"
        Me.GrpStep51.Size = New System.Drawing.Size(225, 155)
        Me.GrpStep51.TabIndex = 8
        Me.GrpStep51.TabStop = False
        Me.GrpStep51.Text = "上下限电流修正"
        '
        'BtnStatasIoutTest
        '
        Me.BtnStatasIoutTest.Location = New System.Drawing.Point(160, 119)
        Me.BtnStatasIoutTest.Name = "BtnStatasIoutTest"
        Me.BtnStatasIoutTest.Size = New System.Drawing.Size(54, 25)
        Me.BtnStatasIoutTest.TabIndex = 19
        Me.BtnStatasIoutTest.Text = "===》"
        Me.BtnStatasIoutTest.UseVisualStyleBackColor = True
        Me.BtnStatasIoutTest.Visible = False
        '
        'BtnCalibrationIout
        '
        Me.BtnCalibrationIout.Location = New System.Drawing.Point(19, 119)
        Me.BtnCalibrationIout.Name = "BtnCalibrationIout"
        Me.BtnCalibrationIout.Size = New System.Drawing.Size(68, 25)
        Me.BtnCalibrationIout.TabIndex = 6
        Me.BtnCalibrationIout.Text = "校  准"
        Me.BtnCalibrationIout.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(191, 82)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(17, 12)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "mA"
        '
        'TxtRealI
        '
        Me.TxtRealI.Location = New System.Drawing.Point(100, 78)
        Me.TxtRealI.Name = "TxtRealI"
        Me.TxtRealI.Size = New System.Drawing.Size(82, 21)
        Me.TxtRealI.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(19, 81)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 12)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "实际电流值："
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(19, 53)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 12)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "理想电流值："
        '
        'CombIout
        '
        Me.CombIout.FormattingEnabled = True
        Me.CombIout.Location = New System.Drawing.Point(100, 53)
        Me.CombIout.Name = "CombIout"
        Me.CombIout.Size = New System.Drawing.Size(82, 20)
        Me.CombIout.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(15, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(204, 26)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "选择一种电流，输入测得实际值，并校准。"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnSetTempOffset)
        Me.GroupBox1.Controls.Add(Me.BtnReadTempOffset)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TxtTempOffset)
        Me.GroupBox1.Location = New System.Drawing.Point(456, 578)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 48)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "温度偏移量"
        '
        'BtnSetTempOffset
        '
        Me.BtnSetTempOffset.Location = New System.Drawing.Point(175, 16)
        Me.BtnSetTempOffset.Name = "BtnSetTempOffset"
        Me.BtnSetTempOffset.Size = New System.Drawing.Size(50, 22)
        Me.BtnSetTempOffset.TabIndex = 20
        Me.BtnSetTempOffset.Text = "设  置"
        Me.BtnSetTempOffset.UseVisualStyleBackColor = True
        '
        'BtnReadTempOffset
        '
        Me.BtnReadTempOffset.Location = New System.Drawing.Point(111, 16)
        Me.BtnReadTempOffset.Name = "BtnReadTempOffset"
        Me.BtnReadTempOffset.Size = New System.Drawing.Size(50, 22)
        Me.BtnReadTempOffset.TabIndex = 19
        Me.BtnReadTempOffset.Text = "读  取"
        Me.BtnReadTempOffset.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(81, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "℃"
        '
        'TxtTempOffset
        '
        Me.TxtTempOffset.Location = New System.Drawing.Point(8, 18)
        Me.TxtTempOffset.Name = "TxtTempOffset"
        Me.TxtTempOffset.Size = New System.Drawing.Size(71, 21)
        Me.TxtTempOffset.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.BtnCOM)
        Me.GroupBox2.Controls.Add(Me.CombCOM)
        Me.GroupBox2.Location = New System.Drawing.Point(457, 303)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 43)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "串口"
        '
        'BtnCOM
        '
        Me.BtnCOM.Location = New System.Drawing.Point(161, 15)
        Me.BtnCOM.Name = "BtnCOM"
        Me.BtnCOM.Size = New System.Drawing.Size(66, 23)
        Me.BtnCOM.TabIndex = 6
        Me.BtnCOM.Text = "连接"
        Me.BtnCOM.UseVisualStyleBackColor = True
        '
        'CombCOM
        '
        Me.CombCOM.FormattingEnabled = True
        Me.CombCOM.Location = New System.Drawing.Point(59, 16)
        Me.CombCOM.Name = "CombCOM"
        Me.CombCOM.Size = New System.Drawing.Size(64, 20)
        Me.CombCOM.TabIndex = 5
        '
        'SerialPort1
        '
        '
        'Timer1
        '
        '
        'TimerOut
        '
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 324)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 12)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "状态信息："
        '
        'LabStatus
        '
        Me.LabStatus.AutoSize = True
        Me.LabStatus.Location = New System.Drawing.Point(78, 323)
        Me.LabStatus.Name = "LabStatus"
        Me.LabStatus.Size = New System.Drawing.Size(35, 12)
        Me.LabStatus.TabIndex = 13
        Me.LabStatus.Text = "~~~~~"
        '
        'BtnReadParam
        '
        Me.BtnReadParam.Location = New System.Drawing.Point(385, 317)
        Me.BtnReadParam.Name = "BtnReadParam"
        Me.BtnReadParam.Size = New System.Drawing.Size(65, 24)
        Me.BtnReadParam.TabIndex = 15
        Me.BtnReadParam.Text = "查看参数"
        Me.BtnReadParam.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 352)
        Me.Controls.Add(Me.GrpStep52)
        Me.Controls.Add(Me.BtnReadParam)
        Me.Controls.Add(Me.LabStatus)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GrpStep6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.Text = "智能一体化温度变送器"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GrpStep42.ResumeLayout(False)
        Me.GrpStep42.PerformLayout()
        Me.GrpStep41.ResumeLayout(False)
        Me.GrpStep41.PerformLayout()
        Me.GrpStep43.ResumeLayout(False)
        Me.GrpStep43.PerformLayout()
        Me.GrpStep6.ResumeLayout(False)
        Me.GrpStep6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GrpStep52.ResumeLayout(False)
        Me.GrpStep52.PerformLayout()
        Me.GrpStep51.ResumeLayout(False)
        Me.GrpStep51.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LabTempUnit1 As System.Windows.Forms.Label
    Friend WithEvents LabTempUnit0 As System.Windows.Forms.Label
    Friend WithEvents BtnSetTypeInfo As System.Windows.Forms.Button
    Friend WithEvents BtnReadTypeInfo As System.Windows.Forms.Button
    Friend WithEvents CombUnit As System.Windows.Forms.ComboBox
    Friend WithEvents CombType As System.Windows.Forms.ComboBox
    Friend WithEvents TxtRangeHigh As System.Windows.Forms.TextBox
    Friend WithEvents TxtRangeLow As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpStep43 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnCalibrationBCTemp As System.Windows.Forms.Button
    Friend WithEvents BtnReadBCTemp As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TxtBCTemp As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GrpStep41 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BtnCalibration_50V As System.Windows.Forms.Button
    Friend WithEvents BtnCalibration_0V As System.Windows.Forms.Button
    Friend WithEvents BtnReadV As System.Windows.Forms.Button
    Friend WithEvents TxtShowV As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GrpStep6 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnStop As System.Windows.Forms.Button
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TxtShowBCTemp As System.Windows.Forms.TextBox
    Friend WithEvents TxtShowMainValue As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TxtShowMainTemp As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpStep52 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnStatasCalibration As System.Windows.Forms.Button
    Friend WithEvents BtnCalibrationOut As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtIoutValue As System.Windows.Forms.TextBox
    Friend WithEvents Rad12mA As System.Windows.Forms.RadioButton
    Friend WithEvents Rad20_1mA As System.Windows.Forms.RadioButton
    Friend WithEvents Rad8mA As System.Windows.Forms.RadioButton
    Friend WithEvents Rad20mA As System.Windows.Forms.RadioButton
    Friend WithEvents Rad4mA As System.Windows.Forms.RadioButton
    Friend WithEvents Rad16mA As System.Windows.Forms.RadioButton
    Friend WithEvents Rad3_9mA As System.Windows.Forms.RadioButton
    Friend WithEvents BtnIoutTest As System.Windows.Forms.Button
    Friend WithEvents GrpStep51 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnStatasIoutTest As System.Windows.Forms.Button
    Friend WithEvents BtnCalibrationIout As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TxtRealI As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CombIout As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LabMainUnit As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtTempOffset As System.Windows.Forms.TextBox
    Friend WithEvents BtnSetTempOffset As System.Windows.Forms.Button
    Friend WithEvents BtnReadTempOffset As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BtnCOM As System.Windows.Forms.Button
    Friend WithEvents CombCOM As System.Windows.Forms.ComboBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TimerOut As System.Windows.Forms.Timer
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LabStatus As System.Windows.Forms.Label
    Friend WithEvents BtnReadParam As System.Windows.Forms.Button
    Friend WithEvents GrpStep42 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSetOhms As System.Windows.Forms.Button
    Friend WithEvents BtnReadOhms As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtShow100Ohms As System.Windows.Forms.TextBox
    Friend WithEvents LabPtShow As System.Windows.Forms.Label

End Class
