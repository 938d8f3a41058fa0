''' <summary>
''' Button handlers on this form each read one or two device parameters over a request/reply
''' exchange handled by Main. Each handler fills a six-byte request with Main.MachAddr, the read
''' function code, a setting code written by CRC_Module.SetCommandByte from index 2, and two
''' trailing bytes. It then calls Main.send and Main.GetReceiveData and rejects a reply that is
''' Nothing or too short. Otherwise it decodes the reply with BitConverter into a text box. The PWM
''' handler runs two such exchanges in a row, reusing the same buffer.
''' </summary>
Public Class ParamForm
    '读取热电偶量程参数
    Private Sub BtnReadScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadScale.Click
        '读取主热电偶量程参数
        Dim temp(5) As Byte     '无参功能码占6个字节
        Dim scale As Single

        temp(0) = Main.MachAddr
        temp(1) = CRC_Module.Read_value     '功能码
        ' SetCommandByte is called before bytes 4 and 5 are assigned, so the setting code occupies
        ' the bytes starting at index 2 and the later assignments do not overwrite it.
        CRC_Module.SetCommandByte(Main.Cmd_MainParam, temp, 2)       '对应的设置码
        temp(4) = 0
        temp(5) = 0
        Main.send(temp)
        Dim ret As Byte()
        ret = Main.GetReceiveData(11)
        If ret Is Nothing Then
            MsgBox("主通道物理量读取失败！")
            Exit Sub
        End If

        ' ToSingle at offset 1 reads bytes 1 to 4, so a length of at least 5 is the minimum that
        ' avoids an exception.
        If ret.Length < 5 Then
            MsgBox("主通道物理量读取错误！")
            Exit Sub
        End If

        ' Byte 0 of the reply is skipped. BitConverter decodes in the host's byte order.
        scale = BitConverter.ToSingle(ret, 1)
        TxtScale.Text = scale.ToString()
    End Sub

    '读取热电偶0点ADC
    Private Sub BtnReadZeroADC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadZeroADC.Click
        Dim zeroadc As Integer

        '读取主热电偶0点ADC值
        Dim temp(5) As Byte     '无参功能码占6个字节

        temp(0) = Main.MachAddr
        temp(1) = CRC_Module.Read_value     '功能码
        CRC_Module.SetCommandByte(Main.Cmd_MainParam, temp, 2)       '对应的设置码
        ' This uses the same setting code, Cmd_MainParam, as the scale read. Only temp(4) differs, so
        ' this byte selects which value comes back.
        temp(4) = 1
        temp(5) = 0
        Main.send(temp)
        Dim ret As Byte()
        ret = Main.GetReceiveData(11)
        If ret Is Nothing Then
            MsgBox("热电偶零点ADC值读取失败！")
            Exit Sub
        End If

        If ret.Length < 5 Then
            MsgBox("热电偶零点ADC值读取错误！")
            Exit Sub
        End If

        ' As with the scale, the value starts at byte 1, and the length check of 5 covers the four
        ' bytes ToInt32 needs.
        zeroadc = BitConverter.ToInt32(ret, 1)
        TxtZeroADC.Text = zeroadc.ToString()    '整型变量转化为字符串型
    End Sub

    '自动检测系统温度参数浮点值
    Private Sub BtnReadBCparam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadBCparam.Click
        '读取自动检测系统温度参数浮点值
        Dim temp(5) As Byte     '无参功能码占6个字节
        Dim scale As Single

        temp(0) = Main.MachAddr
        temp(1) = CRC_Module.Read_value     '功能码
        CRC_Module.SetCommandByte(Main.Cmd_BcParam, temp, 2)       '对应的设置码
        temp(4) = 0
        temp(5) = 0
        Main.send(temp)
        Dim ret As Byte()
        ret = Main.GetReceiveData(14)
        If ret Is Nothing Then
            MsgBox("补偿通道物理量读取失败！")
            Exit Sub
        End If

        ' Two floats are decoded, from bytes 0 to 3 and 4 to 7, so eight bytes are required.
        If ret.Length < 8 Then
            MsgBox("补偿通道物理量读取错误！")
            Exit Sub
        End If

        ' Unlike the main-channel read, this value starts at byte 0.
        scale = BitConverter.ToSingle(ret, 0)
        TxtBCscale.Text = scale.ToString()
        scale = BitConverter.ToSingle(ret, 4)
        TxtBCoffset.Text = scale.ToString()
    End Sub

    '读取PWM_D4、PWM_D20的值
    Private Sub BtnReadPWMD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadPWMD.Click
        '读取PWM_D4
        Dim pwm_d4 As UShort
        Dim temp(5) As Byte     '无参功能码占6个字节

        temp(0) = Main.MachAddr
        temp(1) = CRC_Module.Read_value     '功能码
        CRC_Module.SetCommandByte(Main.Cmd_PWM_D4, temp, 2)       '对应的设置码
        temp(4) = 1
        temp(5) = 0
        Main.send(temp)
        Dim ret As Byte()
        ret = Main.GetReceiveData(8)
        ' Exiting here also skips the PWM_D20 read, so its text box keeps whatever it showed
        ' before.
        If ret Is Nothing Then
            MsgBox("PWM_D4值读取失败！")
            Exit Sub
        End If

        If ret.Length < 2 Then
            MsgBox("PWM_D4值读取错误！")
            Exit Sub
        End If

        pwm_d4 = BitConverter.ToUInt16(ret, 0)
        ' Subtracting from 65535 flips every bit of the raw value; for example, a raw 1000 is
        ' shown as 64535 and a raw 0 as 65535.
        pwm_d4 = 65535 - pwm_d4
        TxtPWM_D4.Text = pwm_d4.ToString()

        '读取PWM_D20
        Dim pwm_d20 As UShort
        ' The buffer from the first request is reused. Bytes 0, 1, 4 and 5 are reassigned, and
        ' SetCommandByte rewrites the setting code.
        temp(0) = Main.MachAddr
        temp(1) = CRC_Module.Read_value     '功能码
        CRC_Module.SetCommandByte(Main.Cmd_PWM_D20, temp, 2)       '对应的设置码
        temp(4) = 1
        temp(5) = 0
        Main.send(temp)
        ret = Main.GetReceiveData(8)
        If ret Is Nothing Then
            MsgBox("PWM_D20值读取失败！")
            Exit Sub
        End If

        If ret.Length < 2 Then
            MsgBox("PWM_D20值读取错误！")
            Exit Sub
        End If

        pwm_d20 = BitConverter.ToUInt16(ret, 0)
        pwm_d20 = 65535 - pwm_d20
        TxtPWM_D20.Text = pwm_d20.ToString()
    End Sub

    '读取占空比
    Private Sub BtnReadPWMx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReadPWMx.Click
        '读取占空比
        Dim pwmx As UShort
        Dim temp(5) As Byte     '无参功能码占6个字节

        temp(0) = Main.MachAddr
        temp(1) = CRC_Module.Read_value     '功能码
        CRC_Module.SetCommandByte(Main.Cmd_PWM_DX, temp, 2)       '对应的设置码
        temp(4) = 0
        temp(5) = 0
        Main.send(temp)
        Dim ret As Byte()
        ret = Main.GetReceiveData(8)
        If ret Is Nothing Then
            MsgBox("占空比值读取失败！")
            Exit Sub
        End If

        If ret.Length < 2 Then
            MsgBox("占空比值读取错误！")
            Exit Sub
        End If

        pwmx = BitConverter.ToUInt16(ret, 0)
        ' The same 65535 inversion as the PWM_D4 and PWM_D20 values; this request sends 0 in byte
        ' 4 where those send 1.
        pwmx = 65535 - pwmx
        TxtPWMx.Text = pwmx.ToString()
    End Sub
End Class
