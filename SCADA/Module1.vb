' Holds the program-wide state and helpers that any code in the program can reach: a serial port,
' a Modbus RTU style request builder with its CRC-16, INI file access through kernel32, an OLE DB
' connection to an Access file beside the executable, and fixed tables for parameter groups, fault
' texts and plot channels. To build a request, call SendCommandPack; it fills the shared sendByte
' buffer and calls CRC16, which leaves the checksum in crc16lo and crc16hi. The caller then sends
' sendByte. Because the buffer and flags are public shared fields, a second request overwrites the
' first. GroupContent is a fixed 4×16 table whose shorter rows are padded with zero entries.
Imports System.Data.OleDb

Module Module1
    '**************************************
    '定义串口
    Public SerialPort1 As New IO.Ports.SerialPort

    Public LoginSuccess As Boolean = True '登陆成功标志位
    Public SoftLanguage As String = "zh" '软件语言
    '''''''''定义按钮属性
    Public Structure ButtonDef
        Public Num0 As System.Windows.Forms.Button
        Public Num1 As System.Windows.Forms.Button
        Public Num2 As System.Windows.Forms.Button
        Public Num3 As System.Windows.Forms.Button
        Public Num4 As System.Windows.Forms.Button
        Public Num5 As System.Windows.Forms.Button
        Public Num6 As System.Windows.Forms.Button
        Public Num7 As System.Windows.Forms.Button
        Public Num8 As System.Windows.Forms.Button
        Public Num9 As System.Windows.Forms.Button
        Public Enter As System.Windows.Forms.Button
        Public Dot As System.Windows.Forms.Button
        Public Del As System.Windows.Forms.Button
        ''' <summary>
        ''' Maps 0–9 to the digit buttons, 10 to Dot, 11 to Del and 12 to Enter, so callers can loop
        ''' over the keypad by number.
        ''' </summary>
        Default Public Property Index(ByVal idx As Integer) As System.Windows.Forms.Button
            Get
                Select Case idx
                    Case 0
                        Return (Num0)
                    Case 1
                        Return (Num1)
                    Case 2
                        Return (Num2)
                    Case 3
                        Return (Num3)
                    Case 4
                        Return (Num4)
                    Case 5
                        Return (Num5)
                    Case 6
                        Return (Num6)
                    Case 7
                        Return (Num7)
                    Case 8
                        Return (Num8)
                    Case 9
                        Return (Num9)
                    Case 10
                        Return (Dot)
                    Case 11
                        Return (Del)
                    Case 12
                        Return (Enter)
                    ' Out-of-range indexes read as Nothing rather than throwing.
                    Case Else
                        Return (Nothing)
                End Select
            End Get
            Set(ByVal Value As System.Windows.Forms.Button)
                ' The setter silently ignores indexes outside 0–12.
                Select Case idx
                    Case 0
                        Num0 = Value
                    Case 1
                        Num1 = Value
                    Case 2
                        Num2 = Value
                    Case 3
                        Num3 = Value
                    Case 4
                        Num4 = Value
                    Case 5
                        Num5 = Value
                    Case 6
                        Num6 = Value
                    Case 7
                        Num7 = Value
                    Case 8
                        Num8 = Value
                    Case 9
                        Num9 = Value
                    Case 10
                        Dot = Value
                    Case 11
                        Del = Value
                    Case 12
                        Enter = Value
                End Select
            End Set
        End Property

    End Structure
#Region "变频器通信"
    Public ConnectBit As Boolean '连接标志位
    Public INVTType As Byte  '变频器型号CM530
    Public Structure StrFunCode '功能码属性
        Public FunCode_Num As Byte '功能码编号
        Public Funcode_Not() As Byte '功能码所属组编号
        Public Funcode_Value() As Integer '功能码当前值
        ''' <summary>
        ''' Arrays are reference types, so the structure shares the caller's arrays; changing an
        ''' element through it also changes the caller's array.
        ''' </summary>
        Sub New(ByVal funCodeNum As Byte, ByVal funcodeNot() As Byte, ByRef funcodeValue() As Integer)
            FunCode_Num = funCodeNum
            Funcode_Not = funcodeNot
            Funcode_Value = funcodeValue
        End Sub
    End Structure
    ''' <summary>
    ''' The ANSI entry points are used, and VB marshals the String buffer so the API can write the
    ''' value back into it.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Eight bytes hold exactly one frame: address, function, register high and low, value high and
    ''' low, and two CRC bytes.
    ''' </summary>
    Public sendByte(7) As Byte
    ''' <summary>
    ''' These are the result of CRC16, read by the caller after the call. They are shared, so one
    ''' call's result is lost when the next call starts.
    ''' </summary>
    Public crc16lo, crc16hi As Integer
    ''' <summary>
    ''' Computes CRC-16 with the reflected polynomial &amp;HA001 and start value &amp;HFFFF over the
    ''' first VerifyDataLength bytes. In the 16-bit register, crc16lo is the high byte and crc16hi
    ''' is the low byte.
    ''' </summary>
    Public Function CRC16(ByVal VerifyData() As Byte, ByVal VerifyDataLength As Integer)
        Dim i As Integer
        Dim di As Integer
        Dim loBefore, hiBefore As Byte
        crc16lo = &HFF
        crc16hi = &HFF
        Const POLY_LO = &HA0
        Const POLY_HI = &H1
        ' Each data byte is XORed into the low byte, then shifted out one bit at a time.
        For i = 0 To VerifyDataLength - 1
            crc16hi = crc16hi Xor VerifyData(i)

            ' Eight shifts per byte. Each shift moves the whole 16-bit register right by one bit.
            For di = 0 To 7
                loBefore = CByte(crc16lo)
                hiBefore = CByte(crc16hi)
                crc16lo = crc16lo \ 2
                crc16hi = crc16hi \ 2

                ' The bit that falls out of the high byte carries into bit 7 of the low byte,
                ' which joins the two halves into a single 16-bit shift.
                If loBefore And &H1 Then
                    crc16hi = crc16hi Or &H80
                End If
                ' The test uses the bit shifted out of the register; when it is 1, XOR with
                ' &HA001, split as &HA0 high and &H01 low.
                If hiBefore And &H1 Then
                    crc16lo = crc16lo Xor POLY_LO
                    crc16hi = crc16hi Xor POLY_HI
                End If
            Next
        Next
        ' Callers read the checksum from crc16lo and crc16hi; SendCommandPack ignores this return
        ' value.
        Return CRC16
    End Function

    ''' <summary>
    ''' Builds one eight-byte request in sendByte and does not send it; the caller transmits the
    ''' buffer afterwards.
    ''' </summary>
    Public Function SendCommandPack(ByVal address As Byte, ByVal cmd As Byte, ByVal funcodeH As Byte, ByVal funcodeL As Byte, ByVal paraNum As Integer)
        sendByte(0) = address
        '************写功能码*****************
        If cmd = &H1 Then
            ' cmd 1 gives function 3 (read registers) and cmd 2 gives function 6 (write one
            ' register). Any other cmd leaves byte 1 as the previous call left it.
            sendByte(1) = &H3
        ElseIf cmd = &H2 Then
            sendByte(1) = &H6
        End If
        sendByte(2) = funcodeH
        sendByte(3) = funcodeL
        ' Splits paraNum big-endian: 5000 = &H1388 gives &H13 then &H88. Convert.ToByte throws
        ' OverflowException when the value is outside 0–65535.
        sendByte(4) = Convert.ToByte(paraNum \ &H100)
        sendByte(5) = Convert.ToByte(paraNum Mod &H100)
        ' Only the six header and data bytes are covered, so the CRC can occupy bytes 6 and 7.
        CRC16(sendByte, 6)
        ' The low register byte goes first. For example, 01 03 00 00 00 01 gives crc16hi = &H84
        ' and crc16lo = &H0A, so the frame ends 84 0A.
        sendByte(6) = CByte(crc16hi)
        sendByte(7) = CByte(crc16lo)
    End Function

    ''' <summary>
    ''' Reads one key from an INI file and returns lpDefault when the key is missing.
    ''' </summary>
    Public Function GetINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        Dim RetStr As String
        ' LSet pads the unassigned string to 256 spaces, giving the API a writable buffer, so
        ' values longer than 255 characters are truncated.
        RetStr = LSet(RetStr, 256)
        GetPrivateProfileString(Section, AppName, lpDefault, RetStr, Len(RetStr), FileName)
        ' The API ends the value with a null character; everything from it onward is buffer
        ' padding and is cut off.
        Return Left(RetStr, InStr(RetStr, vbNullChar) - 1)
    End Function

    ''' <summary>
    ''' Despite its name, lpDefault is the value written. The result is nonzero on success.
    ''' </summary>
    Public Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        Return WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function
    Public RunStyle As Byte '控制方式
    Public EditRowIndex As Byte                    '正在修改的功能码在表格中的行号
    Public EditOkValue As Integer              '修改有效标志位
    Public SlaveID As Byte                   '设置参数的组地址
    ''' <summary>
    ''' Plot_BitValue is a mask of up to four channels, Plot_Group lists the 1-based positions of
    ''' its set bits padded with zeros, and Plot_Num counts them.
    ''' </summary>
    Public Structure StrPlot
        Public Plot_BitValue As Byte
        Public Plot_Num As Byte
        Public Plot_Group() As Byte
        Sub New(ByVal plotBitValue As Byte, ByVal plotNum As Byte, ByRef plotGroup() As Byte)
            Plot_BitValue = plotBitValue
            Plot_Num = plotNum
            Plot_Group = plotGroup
        End Sub
    End Structure
    '定义所有功能码组
    Public GroupContent(,) As StrFunCode = {
        {New StrFunCode(29, New Byte() {12}, New Integer() {0}),
         New StrFunCode(30, New Byte() {18, 19, 20, 22}, New Integer() {0}),
         New StrFunCode(20, New Byte() {12, 14}, New Integer() {0}),
         New StrFunCode(24, New Byte() {1, 3, 9, 10}, New Integer() {0}),
         New StrFunCode(14, New Byte() {0}, New Integer() {0}),
         New StrFunCode(47, New Byte() {5, 6, 7, 8, 9, 14, 25, 26, 27, 28, 29, 43}, New Integer() {0}),
         New StrFunCode(32, New Byte() {3, 4, 5, 6, 7, 8, 11, 12, 21, 22, 23, 24, 25, 29, 30}, New Integer() {0}),
         New StrFunCode(76, New Byte() {13, 14, 25, 35, 42, 47, 48, 52, 66}, New Integer() {0}),
         New StrFunCode(6, New Byte() {0}, New Integer() {0}),
         New StrFunCode(36, New Byte() {9, 10, 21, 25}, New Integer() {0}),
         New StrFunCode(30, New Byte() {15, 16, 17}, New Integer() {0}),
         New StrFunCode(10, New Byte() {0}, New Integer() {0}),
         New StrFunCode(56, New Byte() {53, 54}, New Integer() {0}),
         New StrFunCode(11, New Byte() {2, 5, 9}, New Integer() {0}),
         New StrFunCode(28, New Byte() {16, 17, 18, 19, 20, 21, 22, 23}, New Integer() {0}),
         New StrFunCode(1, New Byte() {0}, New Integer() {0})},
        {New StrFunCode(3, New Byte() {0}, New Integer() {0}),
         New StrFunCode(14, New Byte() {0}, New Integer() {0}),
         New StrFunCode(3, New Byte() {1}, New Integer() {0}),
         New StrFunCode(24, New Byte() {1, 3, 9, 10}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0})},
        {New StrFunCode(3, New Byte() {0}, New Integer() {0}),
         New StrFunCode(1, New Byte() {0}, New Integer() {0}),
         New StrFunCode(9, New Byte() {0}, New Integer() {0}),
         New StrFunCode(20, New Byte() {8, 9, 10, 11}, New Integer() {0}),
         New StrFunCode(9, New Byte() {0}, New Integer() {0}),
         New StrFunCode(7, New Byte() {0}, New Integer() {0}),
         New StrFunCode(5, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0})},
        {New StrFunCode(31, New Byte() {11, 12, 21, 22}, New Integer() {0}),
         New StrFunCode(49, New Byte() {35, 44, 45, 46}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0}),
         New StrFunCode(0, New Byte() {0}, New Integer() {0})}}
    Public groupIndex As Byte
#End Region
    Public databasename As String = "\CM530.mdb"
    ''' <summary>
    ''' The path is joined once, when the module initializes, so changing databasename later does
    ''' not move the connection. The leading backslash is needed because StartupPath has no trailing
    ''' separator. The Jet 4.0 provider runs only in a 32-bit process.
    ''' </summary>
    Public connection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & databasename)
    Public ds As New DataSet
    Public cd As New OleDbCommand
    Public DIInBit As Integer '数字量输入
    Public DOOutBit As Integer '数字量输出
    ''变频器状态
    Public InverterState As Byte '变频器是否可控    0 Free stop 1 Running 2 Joging
    Public AI1, AI2 As Integer '采样电压
    Public InverterID As Integer '0 单台变频器 1 第一台
    Public FaultCode As Byte '故障号（使用FaultCode-一个字节）
    ''' <summary>
    ''' Seven elements, indexes 0–6.
    ''' </summary>
    Public F9_16(6) As Integer  'F9-F15 故障代码
    ''' <summary>
    ''' Thirty-one elements, indexes 0–30.
    ''' </summary>
    Public FaultGroup(30) As Integer   '存储实时记录的最近故障
    ''' <summary>
    ''' Forty-eight entries for codes 0–47, matched by index with FaultTable_en. Empty strings are
    ''' codes with no text, and a code above 47 throws IndexOutOfRangeException.
    ''' </summary>
    Public FaultTable() As String = {"无故障", "逆变模块保护", "", "", "加速过程中过流", "减速过程中过流", "恒速运行中过流", "",
                                     "加速过程中过压", "减速过程中过压", "恒速运行中过压", "", "欠压故障", "驱动器过载故障", "电机过载故障", "驱动器过热",
                                     "", "电流检测故障", "", "", "对地短路故障", "", "", "输入缺相故障",
                                     "输出缺相故障", "参数读写故障", "", "通讯故障", "外部故障", "速度偏差过大", "漏针或断纱", "缺油",
                                     "运行时PID反馈丢失", "快速限流", "掉载故障", "输入电源故障", "", "参数存储异常", "", "本次运行时间到达",
                                     "累计运行时间到达", "", "运行中切换电机", "", "", "", "主从控制通讯掉线", "件数到达"}  '故障码表（汉语）
    ''' <summary>
    ''' Must keep the same length and order as FaultTable so a fault code picks the same fault in
    ''' either language.
    ''' </summary>
    Public FaultTable_en() As String = {"NONE", "Inverter unit protection", "", "", "Over current during acceleration", "Over current during deceleration", "Over current at constant speed", "",
                                        "Overvoltage during acceleration", "Overvoltage during deceleration", "Overvoltage at constant speed", "", "Undervoltage", "Drive overload", "Motor overload", "Drive overheat",
                                        "", "Current detection fault", "", "", "Short circuit to ground", "", "", "Power input phase loss",
                                        "Power output phase loss", "EEPROM read-write fault", "", "Communication fault", "External equipment fault", "Too large speed deviation", "User-definedfault1", "User-definedfault2",
                                        "PID feedback lost during running", "Fast current limit fault", "Load becoming 0", "Control power supply fault", "", "Data storage fault", "", "Current running time reached",
                                        "Accumulative running time reached", "", "Motor switchover fault during running", "", "", "", "Master slave control communication disconnection", "The number of arrival"}  '故障码表（英语）
    ''' <summary>
    ''' Four elements, matching the four slots of Plot_Group.
    ''' </summary>
    Public PlotArray(3) As Integer
    ''' <summary>
    ''' Ten pairs of bytes, read as row index then column 0 or 1.
    ''' </summary>
    Public Dis_Write(,) As Byte = {{0, 0}, {0, 2}, {4, 3}, {7, 32}, {7, 33}, {7, 34}, {7, 72}, {7, 73}, {7, 74}, {7, 75}} '所写显示信息
    ''' <summary>
    ''' Fifteen entries matched by index with PlotValue_decimalNum, so inserting an entry in one
    ''' array requires the same insertion in the other.
    ''' </summary>
    Public CmbPlotAdress() As Byte = {255, 0, 1, 2, 3, 4, 5, 8, 9, 10, 11, 29, 30, 37, 38}
    Public PlotValue_decimalNum() As Byte = {0, 2, 2, 1, 0, 1, 1, 2, 2, 0, 0, 1, 1, 2, 2} '数据值小数点位数
    Public plotXtime(3) As ULong
    ''' <summary>
    ''' Nine entries; the last three repeat 1000.
    ''' </summary>
    Public PlotSampleTime() As Short = {10, 20, 50, 100, 200, 500, 1000, 1000, 1000}
    ''' <summary>
    ''' Entry i holds mask i+1, covering every nonempty combination of four channels. For example,
    ''' mask 13 = binary 1101 sets bits 1, 3 and 4, giving Plot_Num 3 and group {1, 3, 4, 0}.
    ''' </summary>
    Public PlotContent() As StrPlot = {New StrPlot(1, 1, New Byte() {1, 0, 0, 0}),
                                       New StrPlot(2, 1, New Byte() {2, 0, 0, 0}),
                                       New StrPlot(3, 2, New Byte() {1, 2, 0, 0}),
                                       New StrPlot(4, 1, New Byte() {3, 0, 0, 0}),
                                       New StrPlot(5, 2, New Byte() {1, 3, 0, 0}),
                                       New StrPlot(6, 2, New Byte() {2, 3, 0, 0}),
                                       New StrPlot(7, 3, New Byte() {1, 2, 3, 0}),
                                       New StrPlot(8, 1, New Byte() {4, 0, 0, 0}),
                                       New StrPlot(9, 2, New Byte() {1, 4, 0, 0}),
                                       New StrPlot(10, 2, New Byte() {2, 4, 0, 0}),
                                       New StrPlot(11, 3, New Byte() {1, 2, 4, 0}),
                                       New StrPlot(12, 2, New Byte() {3, 4, 0, 0}),
                                       New StrPlot(13, 3, New Byte() {1, 3, 4, 0}),
                                       New StrPlot(14, 3, New Byte() {2, 3, 4, 0}),
                                       New StrPlot(15, 4, New Byte() {1, 2, 3, 4})}
    Public ModifyFre As Boolean '是否触屏修改频率
End Module
