''' <summary>
''' Helpers for a byte-frame protocol: checking a frame's trailing two bytes against a 16-bit sum of
''' its body, writing a 16-bit command high byte first into a buffer, turning three received bytes
''' into a signed reading, and converting temperatures between Celsius and Fahrenheit or Kelvin.
''' CRC_Check gets its expected value from CRC16, and the two temperature functions are inverses
''' selected by the def_TemptureType constants. Invalid input is reported through the sentinel
''' -999999 rather than an exception.
''' </summary>
Module CRC_Module
    Public m_CommunicationRequst As Boolean
    Public m_ReadDataByte As Byte()
    Public m_DataInt16 As UInt16
    Public m_DataSingle As Single
    Public Const Read_value As Byte = &H3      '读功能码
    Public Const Write_Value As Byte = &H6     '写功能码

    ''' <summary>
    ''' These unit codes are the Ttype values accepted by ToTempture_C and ToTempture_Other; any
    ''' other value makes both return -999999.
    ''' </summary>
    Public Const def_TemptureType_C As Integer = 0
    Public Const def_TemptureType_F As Integer = 1
    Public Const def_TemptureType_K As Integer = 2

    '单片机C语言程序上说高字节在前底（低）字节在后

    'High order byte table
    Private auchCRCHi As Byte() = New Byte() {0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 0, 193, 129, 64, 1, 192, 128, 65, 0, 193, 129, 64, 1, 192, 128, 65, 1, 192, 128, 65, 0, 193, 129, 64}

    'Low order byte table
    Private auchCRCLo As Byte() = New Byte(256 - 1) {0, 192, 193, 1, 195, 3, 2, 194, 198, 6, 7, 199, 5, 197, 196, 4, 204, 12, 13, 205, 15, 207, 206, 14, 10, 202, 203, 11, 201, 9, 8, 200, 216, 24, 25, 217, 27, 219, 218, 26, 30, 222, 223, 31, 221, 29, 28, 220, 20, 212, 213, 21, 215, 23, 22, 214, 210, 18, 19, 211, 17, 209, 208, 16, 240, 48, 49, 241, 51, 243, 242, 50, 54, 246, 247, 55, 245, 53, 52, 244, 60, 252, 253, 61, 255, 63, 62, 254, 250, 58, 59, 251, 57, 249, 248, 56, 40, 232, 233, 41, 235, 43, 42, 234, 238, 46, 47, 239, 45, 237, 236, 44, 228, 36, 37, 229, 39, 231, 230, 38, 34, 226, 227, 35, 225, 33, 32, 224, 160, 96, 97, 161, 99, 163, 162, 98, 102, 166, 167, 103, 165, 101, 100, 164, 108, 172, 173, 109, 175, 111, 110, 174, 170, 106, 107, 171, 105, 169, 168, 104, 120, 184, 185, 121, 187, 123, 122, 186, 190, 126, 127, 191, 125, 189, 188, 124, 180, 116, 117, 181, 119, 183, 182, 118, 114, 178, 179, 115, 177, 113, 112, 176, 80, 144, 145, 81, 147, 83, 82, 146, 150, 86, 87, 151, 85, 149, 148, 84, 156, 92, 93, 157, 95, 159, 158, 94, 90, 154, 155, 91, 153, 89, 88, 152, 136, 72, 73, 137, 75, 139, 138, 74, 78, 142, 143, 79, 141, 77, 76, 140, 68, 132, 133, 69, 135, 71, 70, 134, 130, 66, 67, 131, 65, 129, 128, 64}

    Public Function CRC_Check(ByVal puchMsg As Byte(), ByVal usDataLen As Integer) As Boolean

        Dim crcValue As UInt16
        Dim puch As UInt16

        Dim tmpBuf(2 - 1) As Byte
        ' A buffer longer than usDataLen passes, and only its first usDataLen bytes are checked; a
        ' shorter one is rejected before any indexing.
        If puchMsg.Length < usDataLen Then Return False

        ' The body is every byte except the last two. For {1,2,3,6,0} with usDataLen 5, the sum is
        ' 1+2+3=6.
        crcValue = CRC16(puchMsg, usDataLen - 2)
        tmpBuf(0) = puchMsg(usDataLen - 2)
        tmpBuf(1) = puchMsg(usDataLen - 1)

        ' BitConverter uses the machine's byte order, so on little-endian hardware the first
        ' trailing byte is the low byte: {6,0} reads as 6 and the example frame passes.
        puch = BitConverter.ToUInt16(tmpBuf, 0)
        If crcValue = puch Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the plain 16-bit sum of the first usDataLen bytes, not a table-driven checksum. The
    ''' sum is seeded with element 0, so element 0 is read even when usDataLen is 0 or less, and an
    ''' empty array fails there.
    ''' </summary>
    Public Function CRC16(ByVal puchMsg As Byte(), ByVal usDataLen As Integer) As UInt16
        Dim crc As UInt16
        crc = puchMsg(0)
        ' When usDataLen is 1 the loop does not run and the result is just the first byte.
        For i As Integer = 1 To usDataLen - 1
            crc += puchMsg(i)
        Next

        Return crc
    End Function

    ''' <summary>
    ''' Dbuf must hold at least Start+2 bytes. The default Start of 2 leaves the first two bytes for
    ''' whatever the caller puts before the command.
    ''' </summary>
    Public Sub SetCommandByte(ByVal Comb As UInt16, ByRef Dbuf As Byte(), Optional ByVal Start As Integer = 2)
        Dim CMDTmp As Byte()
        CMDTmp = BitConverter.GetBytes(Comb)
        ' GetBytes yields the low byte first on little-endian hardware, so swapping the indexes
        ' stores the value high byte first: Comb &H0102 puts 1 in Dbuf(Start) and 2 in
        ' Dbuf(Start+1).
        Dbuf(Start) = CMDTmp(1)
        Dbuf(Start + 1) = CMDTmp(0)
    End Sub

    ''' <summary>
    '''  将接收的缓存转换为AD值
    ''' </summary>
    ''' <param name="rBuf">接收到的缓存</param>
    ''' <returns>返回转换后的AD值 数据不完整返回-999999</returns>
    ''' <remarks></remarks>
    Public Function ConvertADCValue(ByVal rBuf As Byte()) As Integer
        Dim tmpBuf(4 - 1) As Byte
        Const ErrorResult As Integer = -999999
        ConvertADCValue = ErrorResult
        If rBuf Is Nothing Then Return ConvertADCValue
        If rBuf.Length < 3 Then Return ConvertADCValue
        tmpBuf(0) = rBuf(0)
        tmpBuf(1) = rBuf(1)
        tmpBuf(2) = rBuf(2)
        tmpBuf(3) = &H0
        ' Bytes 0 to 2 are read low byte first. When the third byte is 8 or more, its upper four
        ' bits and the whole top byte are set to ones, extending the sign from a 20-bit value. For
        ' example, {0,0,8} becomes {0,0,&HF8,&HFF}, which is -524288, while {0,0,7} gives 458752.
        If rBuf(2) >= 8 Then
            tmpBuf(2) = rBuf(2) Or &HF0
            tmpBuf(3) = &HFF
        End If
        ConvertADCValue = BitConverter.ToInt32(tmpBuf, 0)
    End Function


    ''' <summary>
    ''' 将摄氏温度转换为标定模式下的温度
    ''' </summary>
    ''' <param name="val">输入的温度校准值</param>
    ''' <param name="Ttype">输入的温度标定模式</param>
    ''' <returns>返回转换后的温度值 错误返回（-999999）</returns>
    ''' <remarks></remarks>
    Public Function ToTempture_C(ByVal val As Single, ByVal Ttype As Integer) As Single
        Const ErrorResult As Single = -999999
        ToTempture_C = ErrorResult
        Select Case Ttype
            Case def_TemptureType_C
                ToTempture_C = val
            Case def_TemptureType_F '华氏度(°F) = 9°C/5 + 32
                ' For example, 100 °C gives 212 °F, and 0 °C gives 273.15 K.
                ToTempture_C = CSng(1.8 * val + 32)
            Case def_TemptureType_K
                ToTempture_C = CSng(val + 273.15)
        End Select

    End Function

    ''' <summary>
    ''' Inverse of ToTempture_C: turns a value in the selected unit back into Celsius, so 212 with
    ''' def_TemptureType_F returns 100.
    ''' </summary>
    Public Function ToTempture_Other(ByVal val As Single, ByVal Ttype As Integer) As Single
        Const ErrorResult As Single = -999999
        ToTempture_Other = ErrorResult
        Select Case Ttype
            Case def_TemptureType_C
                ToTempture_Other = val
            Case def_TemptureType_F
                ToTempture_Other = CSng((val - 32) / 1.8)
            Case def_TemptureType_K
                ToTempture_Other = CSng(val - 273.15)
        End Select
    End Function


End Module
