' Provides a serial calibration and configuration window for a temperature-measuring device that
' has a 4–20 mA output. Each request frame holds the address, a read/write code, the command bytes
' and data. send appends a CRC and writes the frame. GetReceiveData then blocks until a reply
' arrives whose header matches that frame and whose CRC checks, and returns only the payload.
' Button handlers use this round trip to read and write sensor type and range, zero and gain for
' thermocouple and resistance inputs, compensation coefficients and output-current points, and
' CheckValid re-derives which panels are enabled from m_RTDtype, m_CalibrationState and
' m_IoutTestState after changes. Timer1 polls live values while m_IsMonitor is set. Every shown
' send is followed at once by GetReceiveData, because the reply is matched against TxdBuf, the
' most recent frame.
Partial Public Class Main
#Region "变量定义"
    ''' <summary>
    ''' Command codes are passed to SetCommandByte with offset 2, so they sit in the frame bytes
    ''' ahead of offset 4, which CheckInformation compares against the reply header.
    ''' </summary>
    Public Const Cmd_MainParam As UInt16 = &H500   '主要参数(热电偶校零)
    Public Const Cmd_BcParam As UInt16 = &H501     '补偿参数(热电偶增益)
    Public Const Cmd_RTDtype As UInt16 = &H7         '传感器类型选择
    Public Const Cmd_Trange As UInt16 = &H8          '量程
    Public Const Cmd_DeviceInformation As UInt16 = &HD01 '设备固有信息
    Public Const Cmd_MainADC As UInt16 = &H101   '数据读取(主通道采样电压值)
    Public Const Cmd_MainValue As UInt16 = &H102  '数据读取(主通道物理量)
    Public Const Cmd_MainTemp As UInt16 = &H103   '数据读取(主通道温度值)
    Public Const Cmd_BCValue As UInt16 = &H6   '数据读取(补偿温度)
    Public Const Cmd_IoutTest As UInt16 = &HA01   '输出电流测试

    Public Const Cmd_WayADC As UInt16 = &H5   '通道采样值
    Public Const Cmd_CalibrationState As UInt16 = &H400 '校准状态
    ''' <summary>
    ''' Cmd_PWM_D4 and Cmd_PWM_D20 also serve as command codes in BtnCalibrationIout: the read uses
    ''' the one for the chosen point, and the write always uses Cmd_PWM_D4.
    ''' </summary>
    Public Const Cmd_PWM_D4 As UInt16 = 1       '设置模式寄存器为控制PWM存储模式
    Public Const Cmd_PWM_D20 As UInt16 = 2      '设置输出100%
    Public Const Cmd_PWM_DX As UInt16 = 3       '输出测试
    ''' <summary>
    ''' Cor_Out_Start and Cor_Out_End go in byte 4 of a Cmd_CalibrationState write, to enter and to
    ''' leave output-current calibration.
    ''' </summary>
    Public Const Cor_Out_Start As Byte = &H5      '开启矫正程序
    Public Const Cor_Out_End As Byte = &H50      '完成矫正程序
    ''' <summary>
    ''' Reference resistances that BtnSetOhms divides by the averaged ADC count: R0_Pt100 for types
    ''' 0 and 1, R0_Pt1000 for type 2.
    ''' </summary>
    Public Const R0_Pt100 As Single = 100.0F '分度号Pt100电阻初始值
    Public Const R0_Pt1000 As Single = 2000.0F '分度号Pt1000电阻初始值
    ''' <summary>
    ''' Iout_Down and Iout_Up are the target currents in mA of the two output calibration points,
    ''' and also two of the radio-button test presets.
    ''' </summary>
    Public Const Iout_Down As Single = 4.0F   '电流下限
    Public Const Iout_Up As Single = 20.0F
    ''' <summary>
    ''' TH_mV_H sets the ADC stability limits (×4 = 200 or ×16 = 800 counts) and is the numerator of
    ''' the gain that BtnCalibration_50V writes.
    ''' </summary>
    Public Const TH_mV_H As Single = 50.0F   '热电偶11、12参数

    ''' <summary>
    ''' Row = type index from CombType; column 0 = lowest and column 1 = highest allowed range, in
    ''' ℃, the unit that ToTempture_C takes.
    ''' </summary>
    Private TrangMax(10, 1) As Single

    ''' <summary>
    ''' Reply wait limit in milliseconds, used by ReceivingSerialData's Stopwatch loop.
    ''' </summary>
    Private m_TimeOutValue As UInt32
    ''' <summary>
    ''' Set by DataReceived, or by the polling loop when bytes are waiting. send clears it just
    ''' before writing, so a reply to an earlier frame cannot end the next wait.
    ''' </summary>
    Private m_ReceiveStatus As Boolean    '接收状态
    ''' <summary>
    ''' True while Timer1 polling runs. The handlers that check it refuse to send, and Timer1_Tick
    ''' restarts itself only while it is set.
    ''' </summary>
    Private m_IsMonitor As Boolean   '示值监控态在线输入校准、上下限调整
    ''' <summary>
    ''' -1 until a type is read, written or picked; otherwise the CombType index. CheckValid and the
    ''' monitor treat 0–1 and 2 as resistance inputs and 3–10 as thermocouples.
    ''' </summary>
    Private m_RTDtype As Integer   '标识分度号下拉列表
    ''' <summary>
    ''' True after the device accepted Cor_Out_Start for a point. Through CheckValid it enables
    ''' per-point calibration and the finish button.
    ''' </summary>
    Private m_CalibrationState As Boolean '校准状态标识
    ''' <summary>
    ''' True in output test mode; it switches CheckValid's current-loop buttons between test and
    ''' calibration.
    ''' </summary>
    Private m_IoutTestState As Boolean '电流状态标识
    Private m_IoutPointChanged As Boolean '点调整过后
    ''' <summary>
    ''' Unit index the range text boxes are currently expressed in; CombUnit's handler converts from
    ''' it.
    ''' </summary>
    Private m_UnitType_old As Integer
    ''' <summary>
    ''' Device address written into byte 0 of every frame; set to 1 at load.
    ''' </summary>
    Public MachAddr As Byte
    Private ChangeScope As Integer
    Private Const ChangeScopeMin As Integer = 1
    Private Const ChangeScopeMax As Integer = 10
    ''' <summary>
    ''' Shared request buffer of the type and range handlers; other handlers declare a local sendBuf
    ''' that hides it.
    ''' </summary>
    Private sendBuf() As Byte '发送缓冲
    ''' <summary>
    ''' The last transmitted frame, CRC included. GetReceiveData compares reply headers with it and
    ''' then shrinks it to one byte.
    ''' </summary>
    Private TxdBuf() As Byte '发送缓冲
    Private RxdBuf() As Byte '接收缓冲
    Private TestIndex As Integer

    Private Correct_Out As Byte
    Private PWM_D4 As UInt16
    Private PWM_D20 As UInt16

    Private Const Error_Info_status As String = "请先退出实时状态监测再试。"

#End Region
#Region "主窗体初始化"
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    ''' <summary>
    ''' Runs on Load: fills the port, type, unit and output-point lists, resets protocol and state
    ''' flags, fills TrangMax, and ends with CheckValid so the panels match m_RTDtype = -1.
    ''' </summary>
    Public Sub InitialWindow() Handles Me.Load
        Dim s As String
        Dim PortArray() As String = System.IO.Ports.SerialPort.GetPortNames()
        For Each s In PortArray
            CombCOM.Items.Add(s) '在combobox里设置需显示的个数
        Next s

        ' With no port selected yet this returns at once; SerialPortOpen applies the settings
        ' again before opening.
        Serial_Port1()

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        CombType.Sorted = False    '分度号选项排序
        ' The order of these items is the type index sent to the device and the row of TrangMax,
        ' so inserting or reordering entries changes both.
        CombType.Items.Add("Pt100")
        CombType.Items.Add("Cu50")
        CombType.Items.Add("R4500")
        CombType.Items.Add("B型")
        CombType.Items.Add("E型")
        CombType.Items.Add("J型")
        CombType.Items.Add("K型")
        CombType.Items.Add("N型")
        CombType.Items.Add("R型")
        CombType.Items.Add("S型")
        CombType.Items.Add("T型")

        CombUnit.Sorted = False  '温度单位排序
        CombUnit.Items.Add("℃摄氏度")
        CombUnit.Items.Add("℉华氏度")
        CombUnit.Items.Add("K开尔文")
        CombIout.Sorted = False
        CombIout.Items.Clear()
        CombIout.Items.Add("4mA")
        CombIout.Items.Add("20mA")


        m_RTDtype = -1
        CombType.SelectedIndex = m_RTDtype
        ' m_UnitType_old is still 0 here, so CombUnit's handler returns without converting the
        ' empty range boxes.
        CombUnit.SelectedIndex = 0
        CombIout.SelectedIndex = -1

        BtnCOM.Text = "连接"
        MachAddr = 1
        ' Polling does not use this value: BtnStart sets the interval to 500 ms before starting
        ' the timer.
        Timer1.Interval = 250
        TestIndex = 0

        CRC_Module.m_CommunicationRequst = False
        CRC_Module.m_DataInt16 = 0
        CRC_Module.m_DataSingle = 0
        PWM_D4 = 0
        PWM_D20 = 0
        ' Correct_Out sets the initial enable state of these three controls; CheckValid at the end
        ' of this method sets all three again from m_CalibrationState.
        If Correct_Out <> Cor_Out_Start Then
            BtnCalibrationIout.Enabled = False
            BtnCalibrationOut.Enabled = False
            GrpStep52.Enabled = False
        Else
            BtnCalibrationIout.Enabled = True
            BtnCalibrationOut.Enabled = True
            GrpStep52.Enabled = True
        End If

        m_TimeOutValue = 5000 '默认5秒超时
        m_ReceiveStatus = False
        m_IsMonitor = False '默认不监控
        m_CalibrationState = False
        m_IoutTestState = False
        m_IoutPointChanged = False
        m_UnitType_old = CombUnit.SelectedIndex

        ' Row order matches the CombType list. Limits are in ℃ and are converted to the chosen
        ' unit before display.
        TrangMax(0, 0) = -200 : TrangMax(0, 1) = 850 '0  Pt100
        TrangMax(1, 0) = -50 : TrangMax(1, 1) = 150 '  1  Cu50  
        TrangMax(2, 0) = 0 : TrangMax(2, 1) = 4500 '   2  R4500
        TrangMax(3, 0) = 400 : TrangMax(3, 1) = 1820 '3 B
        TrangMax(4, 0) = -100 : TrangMax(4, 1) = 1000 '4 E
        TrangMax(5, 0) = -100 : TrangMax(5, 1) = 1200 '5 J
        TrangMax(6, 0) = -180 : TrangMax(6, 1) = 1372 '6 K
        TrangMax(7, 0) = -200 : TrangMax(7, 1) = 1300 '7 N
        TrangMax(8, 0) = -50 : TrangMax(8, 1) = 1760 '8 R
        TrangMax(9, 0) = -50 : TrangMax(9, 1) = 1760 '9 S
        TrangMax(10, 0) = -200 : TrangMax(10, 1) = 400 '10 T

        BtnStart.Enabled = True
        BtnStop.Enabled = False

        Call CheckValid()
    End Sub
#End Region
#Region "串口项"
    Private Sub Serial_Port1() '串口初始化
        If IsNothing(CombCOM.SelectedItem) Then
            Exit Sub
        End If
        With SerialPort1
            '串口:速率，8为，停1位，校验位，无流通
            .PortName = CStr(CombCOM.SelectedItem)
            ' At 4800 baud each even-parity character is 11 bits (start, 8 data, parity, stop),
            ' about 2.3 ms, so a 14-byte reply takes roughly 32 ms on the wire.
            .BaudRate = 4800 '速率
            .DataBits = 8
            .StopBits = System.IO.Ports.StopBits.One
            .Parity = System.IO.Ports.Parity.Even
        End With
    End Sub

    ''' <summary>
    ''' One button toggles the connection: it closes the port when open, otherwise reconfigures from
    ''' the selected name and opens. An exception, such as a port in use, is shown before the button
    ''' text is changed, so the text keeps its old value.
    ''' </summary>
    Public Sub SerialPortOpen() Handles BtnCOM.Click
        If IsNothing(CombCOM.SelectedItem) Then
            Exit Sub
        End If
        Try
            If SerialPort1.IsOpen Then

                ' Polling and monitoring are stopped before closing, so no tick writes to a closed
                ' port or starts the timer again.
                Timer1.Stop()
                BtnStop_Click(Nothing, Nothing)
                SerialPort1.Close()
                ' The port list is unlocked only once closing succeeded, so the name cannot change
                ' under an open port.
                If Not SerialPort1.IsOpen Then
                    CombCOM.Enabled = True
                End If
                BtnCOM.Text = "连接"
            Else
                Serial_Port1()
                SerialPort1.Open()
                If SerialPort1.IsOpen Then
                    CombCOM.Enabled = False
                End If
                BtnCOM.Text = "断开"
            End If
            LabStatus.Text = "准备就绪....."
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every click of the list, rebuilding it from the ports present at that moment.
    ''' </summary>
    Private Sub CombCOM_Changed() Handles CombCOM.Click
        Dim s As String
        Dim PortArray() As String = System.IO.Ports.SerialPort.GetPortNames() '查询可用串口
        CombCOM.Items.Clear()
        For Each s In PortArray
            CombCOM.Items.Add(s) '在combobox里设置需显示的个数
        Next s
    End Sub
    ''' <summary>
    ''' 接收信号
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub Sp_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' Runs on the port's event thread and only raises the flag; ReceivingSerialData does the
        ' reading on the UI thread.
        m_ReceiveStatus = True
    End Sub

    ''' <summary>
    ''' Copies Buf into TxdBuf with CRC_Module.CRC16 of Buf appended, low byte first, and writes it.
    ''' For CRC 0x1234, 4660 Mod 256 = 0x34 comes first and Floor(4660/256) = 0x12 last. Buf must
    ''' hold only address, code, command and data, with no CRC.
    ''' </summary>
    Public Sub send(ByVal Buf() As Byte) '发送数据
        Dim ByteToWrite As Integer
        Dim CRC_Value As UInt16
        Dim crcBuf(1) As Byte
        LabStatus.Text = "发送数据..."

        Try
            ByteToWrite = Buf.Length
            ReDim TxdBuf(ByteToWrite + 1)
            CRC_Value = CRC_Module.CRC16(Buf, ByteToWrite)
            crcBuf(1) = CByte(Math.Floor(CRC_Value / 256))
            crcBuf(0) = CByte(CRC_Value Mod 256)

            Dim iNum As Integer
            For iNum = 0 To ByteToWrite - 1
                TxdBuf(iNum) = Buf(iNum)
            Next
            TxdBuf(ByteToWrite) = crcBuf(0)
            TxdBuf(ByteToWrite + 1) = crcBuf(1)
            ' Cleared before the write so that only data arriving after this frame can end the
            ' following wait.
            m_ReceiveStatus = False
            SerialPort1.Write(TxdBuf, 0, TxdBuf.Length)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Blocks until the first byte arrives or the timeout passes, waits 10 ms more, then drains
    ''' everything readable. It returns Nothing on timeout, when no data is readable, or when fewer
    ''' than 8 bytes came. On an exception it returns whatever Bytes holds, at least the initial
    ''' one-byte array, which CheckInformation rejects by length.
    ''' </summary>
    Public Function ReceivingSerialData() As Byte()  '从数据缓冲区接收数据
        Dim Bytes() As Byte = {0}
        Try
            ' This polls with a 1 ms sleep until m_TimeOutValue ms (5 s) have passed, whatever the
            ' timer resolution. DoEvents keeps the window live, so other click handlers and timer
            ' ticks can run inside this wait.
            Dim waited As Stopwatch = Stopwatch.StartNew()
            Do While waited.ElapsedMilliseconds <= m_TimeOutValue
                ' Mono never raises DataReceived, so bytes waiting also end the wait.
                If SerialPort1.IsOpen AndAlso SerialPort1.BytesToRead > 0 Then m_ReceiveStatus = True
                If m_ReceiveStatus Then
                    Exit Do
                Else
                    System.Threading.Thread.Sleep(1)
                    Application.DoEvents()
                End If
            Loop
            If Not m_ReceiveStatus Then
                LabStatus.Text = "数据接收超时！"
                Return Nothing
            End If
            ' Gives the rest of the frame time to arrive before the count is taken; the drain loop
            ' also picks up bytes that come in while reading.
            System.Threading.Thread.Sleep(10)
            If SerialPort1.BytesToRead > 0 Then
                Dim bytenum As Integer = SerialPort1.BytesToRead
                ReDim Bytes(bytenum - 1)
                Dim Num As Integer = 0
                Do While (SerialPort1.BytesToRead > 0)
                    ' Bytes that arrive after the count was taken make the array grow.
                    If Num = Bytes.Length Then ReDim Preserve Bytes(Num)
                    Bytes(Num) = CByte(SerialPort1.ReadByte)
                    Num += 1
                Loop
                ' Bytes arriving between the last read and this call are dropped, so leftovers
                ' cannot be taken as the next reply.
                SerialPort1.DiscardInBuffer()

                ' Eight bytes is the shortest reply any caller asks for: 4 header bytes, 2 payload
                ' bytes and 2 CRC bytes.
                If Bytes.Length < 8 Then  '接收的数据异常
                    LabStatus.Text = "数据接收错误！"
                    Return Nothing
                End If
            Else
                LabStatus.Text = "数据接收错误！"
                Return Nothing
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
        Return Bytes
    End Function

    ''' <summary>
    ''' Checks a reply against its request. Both must be present, the request at least 8 bytes long,
    ''' the reply at least Num bytes long, their first four bytes equal, and CRC_Check must pass
    ''' over Num bytes. Infor then gets bytes 4 to Num−3, which is Num−6 bytes; Num = 10 gives
    ''' rBuf(4..7). Reply bytes beyond Num are ignored.
    ''' </summary>
    Public Function CheckInformation(ByVal sBuf() As Byte, ByVal rBuf() As Byte, ByVal Num As Integer, ByRef Infor() As Byte) As Boolean
        Dim Len1 As Integer = 4
        Dim Len2 As Integer = 2
        Dim i As Integer
        If sBuf Is Nothing Then Return False
        If sBuf.Length < 8 Then Return False
        If rBuf Is Nothing Then Return False
        If (rBuf.Length < Num) Then Return False
        For i = 0 To Len1 - 1
            If sBuf(i) <> rBuf(i) Then Return False
        Next
        If Not CRC_Module.CRC_Check(rBuf, Num) Then
            Return False
        End If

        Dim InforLen As Integer = Num - Len1 - Len2
        ' Num below 6 fails here; Num = 6 yields an empty Infor.
        If (InforLen < 0) Then Return False
        ReDim Infor(InforLen - 1)
        For i = Len1 To Num - Len2 - 1
            Infor(i - Len1) = rBuf(i)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Len is the whole expected reply length, header and CRC included. The result is the Len−6
    ''' payload bytes (8→2, 9→3, 10→4, 14→8), or Nothing.
    ''' </summary>
    Public Function GetReceiveData(ByVal Len As Integer) As Byte()
        Dim Bytes() As Byte = Nothing
        Dim rBuf() As Byte = ReceivingSerialData()
        If rBuf Is Nothing Then
            Return Nothing
        ElseIf Not CheckInformation(TxdBuf, rBuf, Len, Bytes) Then
            Return Nothing
        Else
            ' After a match the stored frame becomes one byte long, so a second GetReceiveData
            ' without a new send fails CheckInformation's length check.
            ReDim TxdBuf(0)
            Return Bytes
        End If
    End Function


#End Region
#Region "组态设置"
    '*****************读取传感器分度号******************************************
    Private Sub BtnReadTypeInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadTypeInfo.Click
        ' Makes two round trips. The Cmd_RTDtype read returns the type index in payload byte 0,
        ' which selects CombType; that handler fills the boxes with table limits. The Cmd_Trange
        ' read then returns two Singles in ℃, low at offset 0 and high at 4, which overwrite the
        ' boxes in the current unit.
        Dim temperture As Single ' 量程设定值
        ReDim sendBuf(5)

        If m_IsMonitor Then
            MsgBox(Error_Info_status)
            Return
        End If

        sendBuf(0) = MachAddr : sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(Cmd_RTDtype, sendBuf, 2)
        sendBuf(4) = &H0 : sendBuf(5) = &H0
        send(sendBuf)

        Dim Bytes() As Byte
        Bytes = GetReceiveData(8)
        If Bytes Is Nothing Then
            MsgBox("传感器类型读取失败！")
            Exit Sub
        End If
        ' The index must name one of the 11 CombType entries (0–10) before it is used as
        ' SelectedIndex.
        If Bytes(0) > 10 Then
            MsgBox("传感器类型读取错误！")
            Exit Sub
        End If

        CombType.SelectedIndex = Bytes(0)

        ' Bytes 0–1 of sendBuf still hold the address and read code from the first request.
        CRC_Module.SetCommandByte(Cmd_Trange, sendBuf, 2)
        sendBuf(4) = &H0 : sendBuf(5) = &H0
        send(sendBuf)

        Bytes = GetReceiveData(14)
        If Bytes Is Nothing Then
            MsgBox("传感器类型读取失败！")
            Exit Sub
        End If

        If (Bytes.Length < 8) Then '读取量程错误检查
            MsgBox("分度号量程读取错误！")
            Exit Sub
        End If

        '量程下限
        temperture = BitConverter.ToSingle(Bytes, 0)
        temperture = CRC_Module.ToTempture_C(temperture, CombUnit.SelectedIndex)
        TxtRangeLow.Text = temperture.ToString("f1")
        '量程上限
        temperture = BitConverter.ToSingle(Bytes, 4)
        temperture = CRC_Module.ToTempture_C(temperture, CombUnit.SelectedIndex)
        TxtRangeHigh.Text = temperture.ToString("f1")

        LabStatus.Text = "读取成功！"

        ' Refreshes the panels for the type that CombType's handler has just put into m_RTDtype.
        Call CheckValid()
    End Sub
    '****************************写入传感器型号********************************************
    Private Sub BtnSetTypeInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetTypeInfo.Click
        ' Writes the type and checks that the reply echoes it, then writes the range only if it
        ' differs from the table's full range. With K (6) in ℃, boxes of -180 and 1372 skip the
        ' range frame, while 0 to 1500 is rejected because 1500 > 1372. A range frame is 12 bytes
        ' plus CRC, with Singles at offsets 4 and 8.
        Dim Bytes() As Byte
        Dim mBytes(3) As Byte
        Dim iValue, i As Integer
        Dim sRangeLow, sRangeHigh As Single '量程设定值

        If m_IsMonitor Then
            MsgBox(Error_Info_status)
            Return
        End If

        ReDim sendBuf(5)
        sendBuf(0) = MachAddr : sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_RTDtype, sendBuf, 2)
        iValue = CombType.SelectedIndex '只写一个字节
        If iValue < 0 Then
            MsgBox("请选择分度号！")
            Exit Sub
        End If
        sendBuf(4) = CByte(iValue) : sendBuf(5) = 0

        send(sendBuf)
        Bytes = GetReceiveData(8)
        If Bytes Is Nothing Then
            MsgBox("传感器分度号设置失败！")
            Exit Sub
        End If

        ' Payload byte 0 must be the index just written; a reply carrying another type counts as
        ' failure.
        If (Bytes(0) > 10) Or Bytes(0) <> iValue Then
            MsgBox("传感器分度号设置失败！")
            Exit Sub
        End If

        '设置量程
        ' The boxes hold the chosen unit; the device and TrangMax take Celsius.
        sRangeLow = CRC_Module.ToTempture_Other(CSng(Val(TxtRangeLow.Text)), CombUnit.SelectedIndex)
        sRangeHigh = CRC_Module.ToTempture_Other(CSng(Val(TxtRangeHigh.Text)), CombUnit.SelectedIndex)

        ' Exact Single comparison after unit conversion: any difference, however small, goes
        ' through validation and a range write.
        If (sRangeLow = TrangMax(iValue, 0)) And (sRangeHigh = TrangMax(iValue, 1)) Then
            MsgBox("下载成功！")
            m_RTDtype = iValue
            Call CheckValid()
            Exit Sub
        End If
        '检测量程是否正确
        If (sRangeLow >= sRangeHigh) Then
            MsgBox("温度量程下限必须小于温度量程上限！")
            Exit Sub
        End If
        If (sRangeLow < TrangMax(iValue, 0)) Then
            MsgBox("设定量程小于最小量程！")
            Exit Sub
        End If
        If (sRangeHigh > TrangMax(iValue, 1)) Then
            MsgBox("设定量程大于最大量程！")
            Exit Sub
        End If
        ' The frame grows to 12 bytes, so the address and write code are set again after ReDim
        ' clears it.
        ReDim sendBuf(11)
        sendBuf(0) = MachAddr : sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_Trange, sendBuf, 2)
        '写入量程下限
        mBytes = BitConverter.GetBytes(sRangeLow)
        For i = 0 To 3
            sendBuf(4 + i) = mBytes(i)
        Next
        '写入量程上限
        mBytes = BitConverter.GetBytes(sRangeHigh)
        For i = 0 To 3
            sendBuf(8 + i) = mBytes(i)
        Next

        send(sendBuf)
        Bytes = GetReceiveData(8)
        If Bytes Is Nothing Then
            MsgBox("传感器量程设置失败！")
            Exit Sub
        End If

        MsgBox("下载成功！")
        m_RTDtype = iValue
        LabStatus.Text = "下载成功"

        Call CheckValid()
    End Sub
    '*******************改变单位*****************
    Private Sub CombUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombUnit.SelectedIndexChanged
        ' Converts both range boxes from m_UnitType_old to the new unit through ℃ and updates the
        ' unit labels. For ℃→℉, the text is first taken to ℃ with index 0 (no change), then to ℉
        ' with index 1.
        Dim UnitType As Integer
        Dim mUint As String
        Dim sTemp As Single
        UnitType = CombUnit.SelectedIndex
        ' A repeated event for the same index would convert already-converted text a second time;
        ' this guard stops that.
        If UnitType = m_UnitType_old Then
            Exit Sub
        End If

        mUint = "℃"
        Select Case UnitType
            Case 0
                mUint = "℃"
            Case 1
                mUint = "℉"
            Case 2
                mUint = "K"
            Case 3
                mUint = "°R"
        End Select
        LabTempUnit0.Text = mUint
        LabTempUnit1.Text = mUint

        ' The text is in the old unit: through Celsius into the new one.
        sTemp = CSng(Val(TxtRangeLow.Text))
        sTemp = CRC_Module.ToTempture_Other(sTemp, m_UnitType_old)
        sTemp = CRC_Module.ToTempture_C(sTemp, UnitType)
        TxtRangeLow.Text = sTemp.ToString("f1")
        sTemp = CSng(Val(TxtRangeHigh.Text))
        sTemp = CRC_Module.ToTempture_Other(sTemp, m_UnitType_old)
        sTemp = CRC_Module.ToTempture_C(sTemp, UnitType)
        TxtRangeHigh.Text = sTemp.ToString("f1")
        ' Recorded last, so the next change converts from the unit the boxes now hold.
        m_UnitType_old = UnitType

    End Sub

    Private Sub CombType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombType.SelectedIndexChanged
        Dim sTemp As Single
        ' m_RTDtype changes here, but the panels change only on the next CheckValid, which runs
        ' after a read or write of the type.
        m_RTDtype = CombType.SelectedIndex
        ' Choosing a type replaces both range boxes with that type's table limits, in the chosen
        ' unit.
        sTemp = CRC_Module.ToTempture_C(TrangMax(m_RTDtype, 0), CombUnit.SelectedIndex)
        TxtRangeLow.Text = sTemp.ToString("f1")
        sTemp = CRC_Module.ToTempture_C(TrangMax(m_RTDtype, 1), CombUnit.SelectedIndex)
        TxtRangeHigh.Text = sTemp.ToString("f1")
    End Sub

    ''' <summary>
    ''' Derives enablement and visibility of the calibration panels from m_RTDtype, and of the
    ''' current-loop controls from m_IoutTestState and m_CalibrationState. Handlers call it after
    ''' changing any of these.
    ''' </summary>
    Private Sub CheckValid()
        Dim m_State As Boolean
        Dim mUint As String
        mUint = "℃"
        If m_RTDtype < 0 Then
            GrpStep41.Enabled = False
            GrpStep42.Enabled = False
            GrpStep43.Enabled = False
            GrpStep41.Visible = True
            GrpStep43.Visible = True
            GrpStep42.Visible = False
        ElseIf m_RTDtype < 2 And m_RTDtype >= 0 Then
            GrpStep41.Enabled = False
            GrpStep42.Enabled = True
            GrpStep43.Enabled = False
            GrpStep41.Visible = False
            GrpStep43.Visible = False
            GrpStep42.Visible = True
            GrpStep42.Left = GrpStep41.Left
            GrpStep42.Top = GrpStep41.Top

            LabPtShow.Text = "此步骤校准热电阻恒流源：以三线制热电阻方式在传感器插座上接入0.01%精度100Ω电阻，读取并等待阻值稳定，单击校准按钮。"
        ElseIf m_RTDtype = 2 Then
            GrpStep41.Enabled = False
            GrpStep42.Enabled = True
            GrpStep43.Enabled = False
            GrpStep41.Visible = False
            GrpStep43.Visible = False
            GrpStep42.Visible = True
            GrpStep42.Left = GrpStep41.Left
            GrpStep42.Top = GrpStep41.Top
            mUint = "Ω"
            LabPtShow.Text = "此步骤校准热电阻恒流源：以三线制热电阻方式在传感器插座上接入0.01%精度2000Ω电阻，读取并等待阻值稳定，单击校准按钮。"
        Else '热电偶：
            GrpStep41.Enabled = True
            GrpStep42.Enabled = False
            GrpStep43.Enabled = True
            GrpStep41.Visible = True
            GrpStep43.Visible = True
            GrpStep42.Visible = False
            LabPtShow.Text = "此步骤校准热电阻恒流源：以三线制热电阻方式在传感器插座上接入0.01%精度100Ω电阻，读取并等待阻值稳定，单击校准按钮。"
        End If
        ' In test mode the test controls are on and point selection is off; outside test mode it
        ' is the reverse, except BtnCalibrationIout, which then follows m_CalibrationState below.
        If m_IoutTestState Then
            m_State = True
        Else
            m_State = False
        End If

        BtnStatasIoutTest.Enabled = Not m_State
        BtnStatasCalibration.Enabled = m_State
        BtnIoutTest.Enabled = m_State
        BtnCalibrationIout.Enabled = Not m_State

        CombIout.Enabled = Not m_State

        If m_CalibrationState Then
            m_State = True
        Else
            m_State = False
        End If
        If Not m_IoutTestState Then
            BtnCalibrationIout.Enabled = m_State '电流下校准
        End If
        ' During a calibration session GrpStep52 and the finish button are enabled and GrpStep6 is
        ' disabled.
        GrpStep52.Enabled = m_State
        BtnCalibrationOut.Enabled = m_State

        GrpStep6.Enabled = Not m_State

        LabTempUnit0.Text = mUint
        LabTempUnit1.Text = mUint
    End Sub
#End Region
#Region "热电偶"
    ''' <summary>
    ''' Reads the main channel's physical value (a Single in a 10-byte reply) into the voltage box
    ''' with three decimals. The thermocouple calibrations call it afterwards to show the result.
    ''' </summary>
    Private Sub BtnReadV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadV.Click
        '读主通道物理量（电压值）
        Dim Bytes() As Byte
        Dim sendBuf(5) As Byte
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(Cmd_MainValue, sendBuf, 2)
        ' Bytes 4–5 carry the same two fixed bytes as the other value reads and Timer1_Tick.
        sendBuf(4) = &H1A : sendBuf(5) = &H2A
        send(sendBuf)

        Dim sTemperture As Single
        Bytes = GetReceiveData(10)
        If Bytes Is Nothing Then '返回的数据字节长度
            MsgBox("主通道物理量读取失败！")
            Exit Sub
        End If
        If Bytes.Length < 4 Then
            MsgBox("主通道物理量读取错误！")
            Exit Sub
        End If


        sTemperture = BitConverter.ToSingle(Bytes, 0)
        TxtShowV.Text = sTemperture.ToString("f3")

        LabStatus.Text = "读取成功！"
    End Sub

    ''' <summary>
    ''' Zero calibration. It reads channel 0 four times with Cmd_WayADC (i = 0 To 3); each 9-byte
    ''' reply has 3 payload bytes that ConvertADCValue turns into a count. A spread over 200 counts
    ''' aborts. The rounded average is sent as an Int32 after the &amp;HA0 selector in a
    ''' Cmd_MainParam write.
    ''' </summary>
    Private Sub BtnCalibration_0V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCalibration_0V.Click
        '热电偶校零
        Dim Bytes() As Byte
        Dim sendBuf() As Byte
        Dim ReadCount, MinValue, MaxValue As Integer
        Dim ReadBuf As Integer
        Dim SumValue As Double
        Dim i As Integer
        Dim AdcValue As Integer

        If m_IsMonitor Then
            MsgBox(Error_Info_status)
            Exit Sub
        End If

        ReadCount = 3
        SumValue = 0
        ' Sentinels set so that a first reading lying between them replaces both bounds.
        MinValue = 9999999 : MaxValue = -9999999
        ReDim sendBuf(5)
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(Cmd_WayADC, sendBuf, 2) '通道采样值
        sendBuf(4) = &H0 : sendBuf(5) = &H0
        '如果超过3次读取才有数据返回，则返回
        For i = 0 To ReadCount
            send(sendBuf)
            Bytes = GetReceiveData(9)
            If Bytes Is Nothing Then
                MsgBox("数据读取失败！")
                Exit Sub
            End If
            If Bytes.Length < 3 Then
                MsgBox("数据读取错误！")
                Exit Sub
            End If

            AdcValue = CRC_Module.ConvertADCValue(Bytes)
            If AdcValue > MaxValue Then
                MaxValue = AdcValue
            End If
            If AdcValue < MinValue Then
                MinValue = AdcValue
            End If
            SumValue += AdcValue
        Next
        '检查数据前后是否稳定
        If (MaxValue - MinValue) > TH_mV_H * 4 Then  '倍于满量程
            MsgBox("信号不稳定，请检查后继续！")
            Exit Sub
        End If
        ' CInt rounds halves to even. Readings 1000, 1010, 1005 and 1003 give a spread of 10, a
        ' sum of 4018 and an average of 1004.5, which is sent as 1004.
        ReadBuf = CInt(SumValue / (ReadCount + 1))

        ReDim sendBuf(8)
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_MainParam, sendBuf, 2)
        sendBuf(4) = &HA0 '热电偶校零的命令字
        Bytes = BitConverter.GetBytes(ReadBuf)
        sendBuf(5) = Bytes(0)
        sendBuf(6) = Bytes(1)
        sendBuf(7) = Bytes(2)
        sendBuf(8) = Bytes(3)

        send(sendBuf)
        Bytes = GetReceiveData(8)

        If Bytes Is Nothing Then
            MsgBox("设置热电偶零点数据失败！")
            Exit Sub
        End If


        ' Reads the main value back so the effect of the new zero is visible.
        Call BtnReadV_Click(Nothing, Nothing)

        LabStatus.Text = "校准成功！"
    End Sub

    ''' <summary>
    ''' Gain calibration. Like the zero step, but it reads Cmd_MainADC, allows a spread of 800
    ''' counts, and writes the Single TH_mV_H / average after selector byte 0. An average of 400000
    ''' sends 0.000125; an average of 0 gives a Single infinity, not an exception.
    ''' </summary>
    Private Sub BtnCalibration_50V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCalibration_50V.Click
        '热电偶增益
        Dim Bytes() As Byte
        Dim sendBuf() As Byte
        Dim ReadCount, MinValue, MaxValue As Integer
        Dim ReadBuf As Integer
        Dim SumValue As Double
        Dim i As Integer
        Dim AdcValue As Integer

        If m_IsMonitor Then
            MsgBox(Error_Info_status)
            Exit Sub
        End If

        ReadCount = 3 '读3个数

        SumValue = 0
        MinValue = 9999999 : MaxValue = -9999999
        ReDim sendBuf(5)

        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(Cmd_MainADC, sendBuf, 2)  '主通道采样值
        sendBuf(4) = &H0 : sendBuf(5) = &H0
        '如果超过3次读取没有数据返回，则返回
        For i = 0 To ReadCount
            send(sendBuf)
            Bytes = GetReceiveData(9)

            If Bytes Is Nothing Then
                MsgBox("数据读取失败！")
                Exit Sub
            End If

            If Bytes.Length < 3 Then
                MsgBox("数据读取错误！")
                Exit Sub
            End If

            AdcValue = CRC_Module.ConvertADCValue(Bytes)
            If AdcValue > MaxValue Then
                MaxValue = AdcValue
            End If
            If AdcValue < MinValue Then
                MinValue = AdcValue
            End If
            SumValue += AdcValue
        Next
        '检查数据前后是否稳定
        If ((MaxValue - MinValue) > TH_mV_H * 16) Then  '倍于满量程
            MsgBox("信号不稳定，请检查后继续！")
            Exit Sub
        End If

        ReadBuf = CInt(SumValue / (ReadCount + 1))

        ReDim sendBuf(8) '设置增益命令
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_MainParam, sendBuf, 2)
        sendBuf(4) = &H0

        Dim sValue As Single
        sValue = TH_mV_H / ReadBuf

        Bytes = BitConverter.GetBytes(sValue)
        sendBuf(5) = Bytes(0)
        sendBuf(6) = Bytes(1)
        sendBuf(7) = Bytes(2)
        sendBuf(8) = Bytes(3)

        send(sendBuf)

        Bytes = GetReceiveData(8)

        If Bytes Is Nothing Then
            MsgBox("设置热电偶零点数据失败！")
            Exit Sub
        End If

        Call BtnReadV_Click(Nothing, Nothing)

        LabStatus.Text = "校准成功！"
    End Sub
#End Region
#Region "热电阻"
    ''' <summary>
    ''' Same request as BtnReadV, shown with two decimals in the resistance box.
    ''' </summary>
    Private Sub BtnReadOhms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadOhms.Click

        ' 读主通道物理量（热电阻值）
        Dim Bytes() As Byte
        Dim sendBuf(5) As Byte
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(Cmd_MainValue, sendBuf, 2)
        sendBuf(4) = &H1A : sendBuf(5) = &H2A
        send(sendBuf)

        Dim sTemperture As Single
        Bytes = GetReceiveData(10)
        If Bytes Is Nothing Then '返回的数据字节长度
            MsgBox("主通道物理量读取失败！")
            Exit Sub
        End If
        If Bytes.Length < 4 Then
            MsgBox("主通道物理量读取错误！")
            Exit Sub
        End If

        sTemperture = BitConverter.ToSingle(Bytes, 0)
        TxtShow100Ohms.Text = sTemperture.ToString("f2")

        LabStatus.Text = "读取成功！"

    End Sub

    ''' <summary>
    ''' Resistance calibration: four Cmd_MainADC reads with a 200-count spread limit, then writes R0
    ''' / average after selector byte 0. Type 0 with an average of 50000 sends 100/50000 = 0.002.
    ''' For any m_RTDtype outside 0–2 it returns after the reads without writing.
    ''' </summary>
    Private Sub BtnSetOhms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetOhms.Click
        Dim Bytes() As Byte
        Dim sendBuf() As Byte
        Dim ReadCount, MinValue, MaxValue As Integer
        Dim ReadBuf As Integer
        Dim SumValue As Double
        Dim i As Integer
        Dim AdcValue As Integer

        If m_IsMonitor Then
            MsgBox(Error_Info_status)
            Exit Sub
        End If

        ReadCount = 3
        SumValue = 0
        MaxValue = -999999 : MinValue = 99999999
        ReDim sendBuf(5)

        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(Cmd_MainADC, sendBuf, 2) '主通道采样值
        sendBuf(4) = &H0 : sendBuf(5) = &H0
        '如果超过3次读取没有数据返回，则返回
        For i = 0 To ReadCount
            send(sendBuf)
            Bytes = GetReceiveData(9)
            If Bytes Is Nothing Then
                MsgBox("数据读取失败！")
                Exit Sub
            End If
            If Bytes.Length < 3 Then
                MsgBox("数据读取错误！")
                Exit Sub
            End If

            AdcValue = CRC_Module.ConvertADCValue(Bytes)
            If AdcValue > MaxValue Then
                MaxValue = AdcValue
            End If
            If AdcValue < MinValue Then
                MinValue = AdcValue
            End If
            SumValue += AdcValue
        Next
        '检查数据前后是否稳定
        If (MaxValue - MinValue) > TH_mV_H * 4 Then  '倍于满量程
            MsgBox("信号不稳定，请检查后继续！")
            Exit Sub
        End If
        ReadBuf = CInt(SumValue / (ReadCount + 1))

        ReDim sendBuf(8) '设置增益命令
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_MainParam, sendBuf, 2)
        sendBuf(4) = &H0

        Dim sValue As Single '参考电阻值：(欧姆值)
        Dim R0 As Single
        If (m_RTDtype >= 0) And (m_RTDtype < 2) Then
            R0 = R0_Pt100
        ElseIf (m_RTDtype = 2) Then
            R0 = R0_Pt1000
        Else
            Exit Sub
        End If

        sValue = R0 / ReadBuf

        Bytes = BitConverter.GetBytes(sValue)
        sendBuf(5) = Bytes(0)
        sendBuf(6) = Bytes(1)
        sendBuf(7) = Bytes(2)
        sendBuf(8) = Bytes(3)

        send(sendBuf)

        Bytes = GetReceiveData(8)

        If Bytes Is Nothing Then
            MsgBox("设置热电偶零点数据失败！")
        Else
            Call BtnReadOhms_Click(Nothing, Nothing)
            LabStatus.Text = "校准成功！"
        End If


    End Sub
#End Region
#Region "补偿温度"
    ' 读补偿温度值
    Private Sub BtnReadBCTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadBCTemp.Click
        ' Reads the compensation temperature (a Cmd_BCValue Single) into TxtBCTemp, the same box
        ' BtnCalibrationBCTemp takes its reference temperature from.
        Dim Bytes() As Byte
        Dim sendBuf(5) As Byte
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(Cmd_BCValue, sendBuf, 2)
        sendBuf(4) = &H1A : sendBuf(5) = &H2A
        send(sendBuf)

        Dim sTemperture As Single
        Bytes = GetReceiveData(10)
        If Bytes Is Nothing Then '返回的数据字节长度
            MsgBox("环境补偿温度读取失败！")
            Exit Sub
        End If
        If Bytes.Length < 4 Then
            MsgBox("环境补偿温度读取错误！")
            Exit Sub
        End If

        sTemperture = BitConverter.ToSingle(Bytes, 0)
        TxtBCTemp.Text = sTemperture.ToString("f1")
        LabStatus.Text = "读取成功！"
    End Sub

    ''' <summary>
    ''' Averages four reads of ADC channel 1 (byte 4 = 1) with a 200-count spread limit. It then
    ''' sends a slope and an offset for Cmd_BcParam, computed from k1, fx1 and the temperature typed
    ''' into TxtBCTemp.
    ''' </summary>
    Private Sub BtnCalibrationBCTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCalibrationBCTemp.Click
        Dim Bytes() As Byte
        Dim sendBuf() As Byte
        Dim ReadCount, MinValue, MaxValue As Integer
        Dim ReadBuf As Integer
        Dim SumValue As Double
        Dim i As Integer
        Dim AdcValue As Integer
        Dim ClibratedTemp As Single
        Dim k1, k2, fx1, fx2 As Single

        If m_IsMonitor Then
            MsgBox(Error_Info_status)
            Exit Sub
        End If
        '''''''''''''''设置Ps补偿与用户的关系'''''''''''''''''''
        k1 = -2.18554F ' 1/(b1)
        fx1 = 536.7327F '(b0/b1)
        '''''''''''''''先将系数设置为1和0，读取测量值，再设置系统补偿'''''''''''''''''''''''''

        ReadCount = 3
        SumValue = 0
        MaxValue = -99999 : MinValue = 999999
        ReDim sendBuf(5)

        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(Cmd_WayADC, sendBuf, 2) '通道采样值
        sendBuf(4) = &H1 : sendBuf(5) = &H0
        '如果超过3次读取没有数据返回，则返回
        For i = 0 To ReadCount
            send(sendBuf)
            Bytes = GetReceiveData(9)

            If Bytes Is Nothing Then
                MsgBox("数据读取失败！")
                Exit Sub
            End If
            If Bytes.Length < 3 Then
                MsgBox("数据读取错误！")
                Exit Sub
            End If

            AdcValue = CRC_Module.ConvertADCValue(Bytes)
            If AdcValue > MaxValue Then
                MaxValue = AdcValue
            End If
            If AdcValue < MinValue Then
                MinValue = AdcValue
            End If
            SumValue += AdcValue
        Next
        '检查数据前后是否稳定
        If (MaxValue - MinValue) > TH_mV_H * 4 Then  '倍于满量程
            MsgBox("信号不稳定，请检查后继续！")
            Exit Sub
        End If
        ReadBuf = CInt(SumValue / (ReadCount + 1))
        '原输入热敏电阻和电压在热电偶，按2*Vi + Ri
        '设f2 = k2 * f1 + m1 ,k2 参数在热电偶 2 ,m1 在 热电偶 3

        ClibratedTemp = CSng(Val(TxtBCTemp.Text))

        ' The pair maps the average back to the entered temperature: k2·avg + offset = (k1·T +
        ' fx1)/k1 − fx1/k1 = T. With T = 25 and avg = 1000, fx2 = 0.4820942, k2 ≈ −0.22058 and
        ' offset ≈ 245.584, so −220.58 + 245.58 ≈ 25. An average of 0 makes k2 infinite.
        fx2 = (k1 * ClibratedTemp + fx1) / ReadBuf 'k2
        k2 = fx2 / k1 'k1
        ' fx2 is reused and now holds the offset.
        fx2 = -fx1 / k1 'm2

        Dim k() As Byte
        ReDim sendBuf(11)
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_BcParam, sendBuf, 2)

        ' Slope goes in bytes 4–7 and offset in bytes 8–11, each in BitConverter's byte order.
        Bytes = BitConverter.GetBytes(k2)
        sendBuf(4) = Bytes(0) : sendBuf(5) = Bytes(1)
        sendBuf(6) = Bytes(2) : sendBuf(7) = Bytes(3)

        k = BitConverter.GetBytes(fx2)
        sendBuf(8) = k(0) : sendBuf(9) = k(1)
        sendBuf(10) = k(2) : sendBuf(11) = k(3)
        send(sendBuf)

        Bytes = GetReceiveData(8)
        If Bytes Is Nothing Then
            MsgBox("环境补偿温度校正失败！")
            Exit Sub
        End If

        LabStatus.Text = "校准成功！"
    End Sub
#End Region

#Region "电流环"
    ''' <summary>
    ''' Picking an output point starts a calibration session with a Cmd_CalibrationState write
    ''' carrying Cor_Out_Start; a reply that passes sets m_CalibrationState. Setting SelectedIndex
    ''' to -1, as BtnCalibrationOut does, returns at once without sending.
    ''' </summary>
    Private Sub CombIout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombIout.SelectedIndexChanged
        Dim sValue As Integer
        Dim sendBuf(5) As Byte
        Dim Bytes() As Byte
        sValue = CombIout.SelectedIndex
        If sValue < 0 Then
            Return
        End If

        sendBuf(0) = MachAddr : sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_CalibrationState, sendBuf, 2)
        ' The next byte picks the point: &H00 for 4 mA, &HB0 for 20 mA.
        sendBuf(4) = Cor_Out_Start
        If sValue = 0 Then
            sendBuf(5) = &H0
        ElseIf sValue = 1 Then
            sendBuf(5) = &HB0
        Else
            MsgBox("程序出错！")
            Exit Sub
        End If

        send(sendBuf) '进入电流环校准

        Bytes = GetReceiveData(8)
        If Bytes Is Nothing Then
            MsgBox("打开校正程序失败！")
            Exit Sub
        ElseIf Bytes.Length < 2 Then
            MsgBox("打开校正程序失败！")
            Exit Sub
        End If

        m_CalibrationState = True

        CheckValid()
    End Sub

    ''' <summary>
    ''' Only switches the UI mode; nothing is sent.
    ''' </summary>
    Private Sub BtnStatasIoutTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStatasIoutTest.Click
        m_IoutTestState = True
        CheckValid()
    End Sub

    Private Sub BtnStatasCalibration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStatasCalibration.Click
        m_IoutTestState = False
        CheckValid()
    End Sub

    ''' <summary>
    ''' Corrects one output point from the current the user measured. It reads the point's raw
    ''' value, treats the current as proportional to 0xFFFF − raw, and writes the raw value for the
    ''' target. Raw 50000 with 4.1 mA measured gives a coefficient of 4.1/15535; for 4 mA,
    ''' 4/coefficient ≈ 15156.1 → 15156, so the new raw value is 65535 − 15156 = 50379.
    ''' </summary>
    Private Sub BtnCalibrationIout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCalibrationIout.Click
        Dim Bytes() As Byte
        Dim sendBuf() As Byte
        Dim iValue As Integer
        Dim TrueValue As Single '实际测量值
        Dim iModeValue As UShort
        Dim mOutput As Single
        Dim mByte As Byte
        Dim DispText As String

        iValue = CombIout.SelectedIndex
        If iValue = 0 Then '下限
            iModeValue = Cmd_PWM_D4 : DispText = "4mA"
            mOutput = Iout_Down
            mByte = 0
        ElseIf iValue = 1 Then '上限
            iModeValue = Cmd_PWM_D20 : DispText = "20mA"
            mOutput = Iout_Up
            mByte = &HA1
        Else
            Exit Sub
        End If

        TrueValue = CSng(Val(TxtRealI.Text))
        ' Readings of 2 mA or less are refused before anything is sent.
        If TrueValue <= 2 Then
            MsgBox("请检查实际电流是否有误！")
            Exit Sub
        End If

        ReDim sendBuf(5)
        sendBuf(0) = MachAddr : sendBuf(1) = CRC_Module.Read_value
        CRC_Module.SetCommandByte(iModeValue, sendBuf, 2)
        sendBuf(4) = 0 : sendBuf(5) = 0
        send(sendBuf)

        Bytes = GetReceiveData(8)
        If Bytes Is Nothing Then
            MsgBox(DispText & "输出值读取失败！")
            Exit Sub
        ElseIf Bytes.Length < 2 Then
            MsgBox(DispText & "输出值读取错误！")
            Exit Sub
        End If

        Dim shortValue As UShort
        Dim newCoe As Single '新的系数
        shortValue = BitConverter.ToUInt16(Bytes, 0)
        newCoe = TrueValue / (&HFFFF - shortValue)
        ' CUShort rounds to the nearest integer and throws OverflowException if the quotient
        ' exceeds 65535.
        shortValue = CUShort(mOutput / newCoe)
        shortValue = CUShort(&HFFFF - shortValue)

        ReDim sendBuf(6)
        sendBuf(0) = MachAddr
        sendBuf(1) = CRC_Module.Write_Value
        ' The write always uses Cmd_PWM_D4; byte 6 (0 for 4 mA, &HA1 for 20 mA) tells the two
        ' points apart.
        CRC_Module.SetCommandByte(Cmd_PWM_D4, sendBuf, 2)

        Bytes = BitConverter.GetBytes(shortValue)
        sendBuf(4) = Bytes(0) : sendBuf(5) = Bytes(1)
        sendBuf(6) = mByte : send(sendBuf)

        Bytes = GetReceiveData(8)
        If Bytes Is Nothing Then
            MsgBox("校正失败！")

        Else
            LabStatus.Text = "校准成功！"
            m_IoutPointChanged = True '改变了校准状态

            Call CheckValid()
        End If
    End Sub

    ''' <summary>
    ''' Ends the session with Cor_Out_End. On success it clears the three current-loop flags and the
    ''' point selection, then refreshes the panels.
    ''' </summary>
    Private Sub BtnCalibrationOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCalibrationOut.Click
        Dim sendBuf() As Byte
        Dim Bytes() As Byte

        ReDim sendBuf(5)
        sendBuf(0) = MachAddr : sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_CalibrationState, sendBuf, 2)
        sendBuf(4) = Cor_Out_End
        sendBuf(5) = &H0
        send(sendBuf)

        Bytes = GetReceiveData(8)
        If Bytes Is Nothing Then
            MsgBox("更新数据失败！")
            Exit Sub
        ElseIf Bytes.Length < 2 Then
            MsgBox("更新数据失败！")
            Exit Sub
        End If

        '退出动态校正，数据更新到EEPROM
        m_IoutTestState = False '结束状态
        ' This raises CombIout's handler, which returns without sending because the index is -1.
        CombIout.SelectedIndex = -1
        m_CalibrationState = False
        m_IoutPointChanged = False '退出校正
        CheckValid()


        LabStatus.Text = "完成校正，数据更新成功！"
    End Sub

    ''' <summary>
    ''' Shared by seven radio buttons. It copies the checked button's current in mA to TxtIoutValue,
    ''' or 0.0 if none is checked when the event fires; BtnIoutTest sends that text.
    ''' </summary>
    Private Sub Rad3_9mA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad3_9mA.CheckedChanged, Rad4mA.CheckedChanged, Rad8mA.CheckedChanged, Rad12mA.CheckedChanged, Rad16mA.CheckedChanged, Rad20mA.CheckedChanged, Rad20_1mA.CheckedChanged
        Dim CurrentValue As Single
        CurrentValue = 0
        If Rad3_9mA.Checked = True Then
            CurrentValue = 3.9F
        ElseIf Rad4mA.Checked = True Then
            CurrentValue = Iout_Down
        ElseIf Rad8mA.Checked = True Then
            CurrentValue = 8.0F
        ElseIf Rad12mA.Checked = True Then
            CurrentValue = 12.0F
        ElseIf Rad16mA.Checked = True Then
            CurrentValue = 16.0F
        ElseIf Rad20mA.Checked = True Then
            CurrentValue = Iout_Up
        ElseIf Rad20_1mA.Checked = True Then
            CurrentValue = 20.1F
        End If

        TxtIoutValue.Text = CurrentValue.ToString("f1")
    End Sub

    ''' <summary>
    ''' Sends the current in TxtIoutValue as a Single fraction of the 4–20 mA span: 12 mA → 0.5,
    ''' 3.85 mA → −0.009375, 20.1 mA → 1.00625. Values outside 3.85–20.1 are refused. The reply
    ''' reuses mSendValue.
    ''' </summary>
    Private Sub BtnIoutTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIoutTest.Click
        Dim m_Value_U, m_Value_L As Single
        Dim sendBuf(7) As Byte
        Dim mCurrentValue As Single '输出值实际值
        Dim mSendValue() As Byte

        m_Value_U = 20.1F
        m_Value_L = 3.85F
        mCurrentValue = CSng(Val(TxtIoutValue.Text))
        If (mCurrentValue < m_Value_L) Or (mCurrentValue > m_Value_U) Then
            MsgBox("请输入3.85mA-20.1mA之间的值。")
            Exit Sub
        End If

        Dim mValue As Single
        mValue = (mCurrentValue - 4) / 16

        sendBuf(0) = MachAddr : sendBuf(1) = CRC_Module.Write_Value
        CRC_Module.SetCommandByte(Cmd_IoutTest, sendBuf, 2)
        mSendValue = BitConverter.GetBytes(mValue)
        sendBuf(4) = mSendValue(0)
        sendBuf(5) = mSendValue(1)
        sendBuf(6) = mSendValue(2)
        sendBuf(7) = mSendValue(3)

        send(sendBuf)
        mSendValue = GetReceiveData(8)
        If mSendValue Is Nothing Then
            MsgBox("输出测试电流设置失败！")
            Exit Sub
        End If
        LabStatus.Text = "测试电流输出成功！"
    End Sub
#End Region
#Region "实时监测"
    ''' <summary>
    ''' Starts polling; if no type is known yet, it first reads the type in a blocking exchange. If
    ''' that read fails m_RTDtype stays -1, and the ≤ 2 test below then shows Ω.
    ''' </summary>
    Private Sub BtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart.Click
        Timer1.Interval = 500

        If Not SerialPort1.IsOpen Then
            MsgBox("请打开串口!")
            Exit Sub
        End If

        If m_RTDtype < 0 Then
            BtnReadTypeInfo_Click(Nothing, Nothing)
        End If

        m_IsMonitor = True
        ' The timer starts after the type read, so no tick sends a frame inside its wait.
        Timer1.Start()
        If m_RTDtype <= 2 Then
            TxtShowBCTemp.Text = ""
            LabMainUnit.Text = "Ω"
        Else
            LabMainUnit.Text = "mV"
        End If
        BtnStart.Enabled = False
        BtnStop.Enabled = True

    End Sub
    ''' <summary>
    ''' Only clears the flag and swaps the buttons. The current tick finishes its exchanges and then
    ''' does not restart Timer1.
    ''' </summary>
    Private Sub BtnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStop.Click
        m_IsMonitor = False
        BtnStart.Enabled = True
        BtnStop.Enabled = False
    End Sub

    ''' <summary>
    ''' Stops the timer at once so that no tick fires inside this one's waits, where DoEvents would
    ''' dispatch it. One pass sends up to three requests: the main value always, the main
    ''' temperature unless the type is 2, and the compensation temperature only for types above 2. A
    ''' failed or short reply leaves the old text.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim sendBuf(5) As Byte
        Dim Bytes() As Byte
        Dim sTemp As Single
        Timer1.Stop()
        sendBuf(0) = MachAddr : sendBuf(1) = CRC_Module.Read_value
        sendBuf(4) = &H1A : sendBuf(5) = &H2A
        ' Bytes 0, 1, 4 and 5 stay set; only the command changes between the three requests.
        CRC_Module.SetCommandByte(Cmd_MainValue, sendBuf, 2)
        '主通道物理值：
        send(sendBuf)
        Bytes = GetReceiveData(10)

        If (Not Bytes Is Nothing) Then
            If Bytes.Length >= 4 Then
                sTemp = BitConverter.ToSingle(Bytes, 0)
                TxtShowMainValue.Text = sTemp.ToString("f3")
            End If
        End If
        Application.DoEvents()

        '主通道温度值
        If m_RTDtype <> 2 Then '电阻不读温度值
            CRC_Module.SetCommandByte(Cmd_MainTemp, sendBuf, 2)
            send(sendBuf)

            Bytes = GetReceiveData(10)
            If Not Bytes Is Nothing Then
                If Bytes.Length >= 4 Then
                    sTemp = BitConverter.ToSingle(Bytes, 0)
                    TxtShowMainTemp.Text = sTemp.ToString("f1")
                End If
            End If
        End If
        Application.DoEvents()

        If m_RTDtype > 2 Then '补偿温度值

            CRC_Module.SetCommandByte(Cmd_BCValue, sendBuf, 2)
            send(sendBuf)

            Bytes = GetReceiveData(10)
            If Not Bytes Is Nothing Then
                If Bytes.Length >= 4 Then
                    sTemp = BitConverter.ToSingle(Bytes, 0)
                    TxtShowBCTemp.Text = sTemp.ToString("f1")
                End If
            End If
        End If

        ' Restarting only while monitoring lets BtnStop and SerialPortOpen end polling after this
        ' pass.
        If m_IsMonitor Then Timer1.Start()

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the default ParamForm instance, but refuses while monitoring is on.
    ''' </summary>
    Private Sub BtnReadParam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadParam.Click
        If m_IsMonitor Then
            MsgBox(Error_Info_status)
            Exit Sub
        End If
        My.Forms.ParamForm.Show()
    End Sub
#End Region

End Class
