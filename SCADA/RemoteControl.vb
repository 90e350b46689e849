' Runs a serial-port remote panel for a drive, polling it over a request/response protocol with
' CRC16 frames and showing the readings on displays, LEDs, labels and a parameter grid.
' Timer1_Tick sends one request per tick into the shared sendByte buffer, and DataReceived is
' cleared until a reply arrives. SerialPort1_DataReceived marshals each reply to the UI thread,
' where Data_Receiving checks it and Data_Handle decides what it means from the request still held
' in sendByte. Opening the form first reads a batch of parameters into the grid 12 values at a
' time, and Timer1 is only switched on once that batch completes. The button and toggle handlers
' overwrite sendByte with write commands between polls.
Imports System.Threading
Imports System.Globalization

Public Class RemoteControl
    ''' <summary>
    ''' Ten indicator LEDs: indexes 0 to 6 show digital inputs and 7 to 9 show the first three
    ''' digital outputs.
    ''' </summary>
    Dim DIO() As AxisDigitalLibrary.AxiLedRoundX
    ''' <summary>
    ''' Tick counter; its value mod 14 picks which request Timer1_Tick sends next.
    ''' </summary>
    Dim TimeTick As ULong
    ''' <summary>
    ''' Number of values of the batch read already stored in FaultGroup, so the next batch request
    ''' starts at this offset.
    ''' </summary>
    Dim AlreadyReadNum As Byte
    Dim ReadNum As Byte
    ''' <summary>
    ''' Latest monitored readings, indexed by the low address byte of the request that produced
    ''' them, so that address must stay within 0 to 47.
    ''' </summary>
    Dim MonitorValue(47) As Integer
    ''' <summary>
    ''' Unit per monitor combo index 0 to 13, shown in the label beside each display.
    ''' </summary>
    Dim MonitorItemUnit() As String = {"HZ", "HZ", "V", "V", "A", "KW", "V", "V", "", "", "", "", "V", "V"}
    ''' <summary>
    ''' Ticks spent waiting for a reply; the pending request is resent once it passes 3.
    ''' </summary>
    Dim NotReceive As Byte
    ''' <summary>
    ''' Starts True so that the first tick sends a request rather than waiting for a reply.
    ''' </summary>
    Dim DataReceived As Boolean = True
    Dim FreDecimalNum As Byte = 2                        '最小数值：2，因为缓存的小数点需要同步面板

    Private Sub RemoteControl_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Cmb_Monitor1.SelectedIndex = 1                    '设置bit02
        Cmb_Monitor2.SelectedIndex = 0                    '设置bit00
        Cmb_Monitor3.SelectedIndex = 2
        ' Order matters: DIO(i) follows bit i of DIInBit and DIO(7 + i) follows bit i of DOOutBit.
        DIO = New AxisDigitalLibrary.AxiLedRoundX() {AxiLedDI1, AxiLedDI2, AxiLedDI3, AxiLedDI4, AxiLedDI5, AxiLedDI6, AxiLedDI7, AxiLedDO1, AxiLedDO2, AxiLedDO3}
        '***********************Dataset数据适配器*****************************************************************************
        Dim adp1 As New OleDb.OleDbDataAdapter("SELECT * FROM U0 ", connection)
        ' The shared dataset is cleared before filling, so the grid holds only table U0 rows.
        ds.Clear()
        connection.Open()
        adp1.Fill(ds)
        connection.Close()
        GridView_U0.DataSource = ds.Tables(0)

        '***********************串口事件处理*****************************************************************************
        AddHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived        '串口信号
        ' Starts the batch read at offset 0 with 12 values; Data_Handle continues it and enables
        ' Timer1 when it finishes.
        SendCommandPack(SlaveID, 1, &H70, 0, 12)                                       '发送缓存
        AlreadyReadNum = 0
        If ConnectBit = True Then

            SerialPort1.Write(sendByte, 0, sendByte.Length)
        Else
            If SoftLanguage = "zh" Then
                MsgBox("请先串口连接！")
            Else
                MsgBox("Please confirm whether the connection is disconnected.")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Each tick either sends the next scheduled request or waits for the last reply, then
    ''' refreshes every display from the values Data_Handle has stored. Any exception ends the tick
    ''' without a message.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Try
            If SerialPort1.IsOpen = True Then
                If DataReceived = True Then                     '接上次发送收到反馈
                    ' Over 14 ticks each monitor display is polled three times and each other
                    ' reading once; for example TimeTick 22 gives 22 mod 14 = 8, a request for
                    ' monitor 1.
                    Select Case (TimeTick Mod 14)
                        Case 0, 8, 11                           '通过fliter取模来获得接下来要发送的内容
                            SendCommandPack(SlaveID, 1, &H71, CmbPlotAdress(Cmb_Monitor1.SelectedIndex + 1), 1)
                        Case 1, 9, 12                           '根据角标与PLotAdress一一对应获得监视参数的序号 
                            SendCommandPack(SlaveID, 1, &H71, CmbPlotAdress(Cmb_Monitor2.SelectedIndex + 1), 1)
                        Case 2, 10, 13
                            SendCommandPack(SlaveID, 1, &H71, CmbPlotAdress(Cmb_Monitor3.SelectedIndex + 1), 1)
                        Case 3
                            SendCommandPack(SlaveID, 1, &H30, 0, 1)
                        Case 4
                            SendCommandPack(SlaveID, 1, &H10, 7, 2)
                        Case 5
                            SendCommandPack(SlaveID, 1, &H80, 0, 1)
                        Case 6
                            SendCommandPack(SlaveID, 1, &H90, 0, 1)
                        Case 7
                            SendCommandPack(SlaveID, 1, &HF0, &H14, 1)

                        Case Else

                    End Select
                    ' DataReceived stays False until Data_Receiving sees a frame of at least 7
                    ' bytes, so only one request is in flight at a time.
                    SerialPort1.Write(sendByte, 0, sendByte.Length)             '向串口发送
                    DataReceived = False
                Else
                    ' On the fourth tick with no reply the same sendByte frame goes out again;
                    ' TimeTick still advances during waiting ticks, so those schedule slots are
                    ' passed over.
                    NotReceive = NotReceive + 1
                    If (NotReceive > 3) Then
                        NotReceive = 0
                        SerialPort1.Write(sendByte, 0, sendByte.Length)
                    End If
                End If
                TimeTick += 1
            Else

                Timer1.Enabled = False
                If SoftLanguage = "zh" Then
                    MsgBox("请确认连接是否断开")
                    Main.ToolLabel2.Text = "通讯已断开！"
                Else
                    MsgBox("Please confirm whether the connection is disconnected.")
                    Main.ToolLabel2.Text = "Communications have been disconnected！"
                End If
                Main.ToolLabel2.BackColor = Color.Red

            End If
            ' Combo indexes 0 and 1 use the drive's frequency decimal count, so their displays
            ' follow it whenever it changes.
            PlotValue_decimalNum(1) = FreDecimalNum      '实时更新小数点代码，用于Display控件
            PlotValue_decimalNum(2) = FreDecimalNum

            ' Raw value times 0.1 to the power of the decimal count: a raw 5000 with 2 decimals
            ' shows as 50.00.
            AxiSeg_Display1.Value = MonitorValue(CmbPlotAdress(Cmb_Monitor1.SelectedIndex + 1)) * (0.1 ^ PlotValue_decimalNum(Cmb_Monitor1.SelectedIndex + 1))      '角标加1才实际电气参数代码
            AxiSeg_Display2.Value = MonitorValue(CmbPlotAdress(Cmb_Monitor2.SelectedIndex + 1)) * (0.1 ^ PlotValue_decimalNum(Cmb_Monitor2.SelectedIndex + 1))
            AxiSeg_Display3.Value = MonitorValue(CmbPlotAdress(Cmb_Monitor3.SelectedIndex + 1)) * (0.1 ^ PlotValue_decimalNum(Cmb_Monitor3.SelectedIndex + 1))

            For i As Integer = 0 To 6                             '7个DI
                ' Each bit i of DIInBit lights DIO(i); for example DIInBit = 5 (binary 101) lights
                ' the first and third inputs.
                If (DIInBit And (2 ^ i)) Then
                    DIO(i).Active = True
                Else
                    DIO(i).Active = False
                End If
                ' Only output bits 0 to 2 are shown, so LEDs 7 to 9 are updated only while i is
                ' below 3.
                If (DOOutBit And (2 ^ i)) And i < 3 Then
                    DIO(i + 7).Active = True
                ElseIf (i < 3) Then
                    DIO(i + 7).Active = False
                End If
            Next

            If FaultCode > 0 Then
                AxiLedRoundX1.Active = True
            Else
                AxiLedRoundX1.Active = False
            End If
            TxtFaultCode.Text = FaultCode
            If SoftLanguage = "zh" Then
                If InverterState = 1 Then
                    Lbl_Runstate.Text = "正转运行..."
                    ' The drive's reported direction only disables a run button during the first 7
                    ' ticks; after that only the button handlers change them.
                    If (TimeTick < 7) Then

                        Btn_FWD.Enabled = False
                        Btn_FWD.FlatStyle = FlatStyle.Standard
                    End If
                ElseIf InverterState = 2 Then
                    Lbl_Runstate.Text = "反转运行..."
                    If (TimeTick < 7) Then
                        Btn_REV.Enabled = False
                        Btn_REV.FlatStyle = FlatStyle.Standard
                    End If
                ElseIf InverterState = 3 Then
                    Lbl_Runstate.Text = "停机..."
                    Btn_Stop.FlatStyle = FlatStyle.Popup
                End If
            Else
                If InverterState = 1 Then
                    Lbl_Runstate.Text = "FWD Running"
                    If (TimeTick < 7) Then

                        Btn_FWD.Enabled = False
                        Btn_FWD.FlatStyle = FlatStyle.Standard
                    End If
                ElseIf InverterState = 2 Then
                    Lbl_Runstate.Text = "REV Running"
                    If (TimeTick < 7) Then
                        Btn_REV.Enabled = False
                        Btn_REV.FlatStyle = FlatStyle.Standard
                    End If
                ElseIf InverterState = 3 Then
                    Lbl_Runstate.Text = "Stop..."
                    Btn_Stop.FlatStyle = FlatStyle.Popup
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Raised on the serial port's own thread, so any control work must be marshalled to the UI
    ''' thread.
    ''' </summary>
    Public Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        ' A late event after the form closes would make Invoke fail, so the event is dropped once
        ' the handle is gone.
        If IsDisposed Or Not IsHandleCreated Then
            Exit Sub
        End If


        '通过invoke方法使控件访问线程一致
        Me.Invoke(New EventHandler(AddressOf Data_Receiving))

    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke, reading one whole reply, checking its CRC and either
    ''' handing it to Data_Handle or resending the request.
    ''' </summary>
    Private Sub Data_Receiving(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Gives the rest of the frame time to arrive before the buffer is read; this also
            ' blocks the UI for that time.
            Thread.Sleep(100)                          '延时
            ' Fewer than 7 bytes is left in the buffer for a later event, and DataReceived stays
            ' False.
            If SerialPort1.BytesToRead >= 7 Then
                DataReceived = True
                Dim L As Integer = SerialPort1.BytesToRead                    '获取缓存中接收对的数据长度
                Dim ReceData(SerialPort1.BytesToRead - 1) As Byte             '接数组
                For i As Integer = 0 To L - 1                                 '从接收的第一个开始
                    ReceData(i) = SerialPort1.ReadByte()
                Next
                ' Bytes that arrive after the count was taken are thrown away, so one read never
                ' mixes two replies.
                SerialPort1.DiscardInBuffer()                                 '丢弃串口软件缓存
                ' CRC16 covers every byte but the last two, and the result in crc16hi and crc16lo
                ' must match the frame's last two bytes, high byte first.
                CRC16(ReceData, L - 2)
                If ReceData(L - 2) = crc16hi And ReceData(L - 1) = crc16lo Then

                    If ReceData(1) = 3 Then
                        ' For a function 3 reply the byte count must be twice the value count
                        ' requested in sendByte bytes 4 and 5; a request for 12 values needs a
                        ' byte count of 24. A mismatched reply is dropped without a resend.
                        If (ReceData(2) = 2 * (sendByte(4) * 256 + sendByte(5))) Then
                            Data_Handle(ReceData)
                        End If
                    Else
                        Data_Handle(ReceData)
                    End If

                Else
                    ' A CRC mismatch resends the same request at once.
                    SerialPort1.Write(sendByte, 0, sendByte.Length)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only function 3 replies are decoded, and the request still held in sendByte decides what
    ''' they mean: bytes 2 and 3 match the third and fourth arguments Timer1_Tick passes to
    ''' SendCommandPack. Each reading is the big-endian 16-bit value in bytes 3 and 4.
    ''' </summary>
    Private Sub Data_Handle(ByVal ReceData() As Byte)
        Try
            If ReceData(1) = 3 Then
                If sendByte(2) = &H10 And sendByte(3) = 7 Then                     '监控数字输入输入的状态
                    ' Two 16-bit words follow: inputs in bytes 3 and 4, outputs in bytes 5 and 6.
                    DIInBit = ReceData(3) * 256 + ReceData(4)
                    DOOutBit = ReceData(5) * 256 + ReceData(6)
                ElseIf sendByte(2) = &H30 And sendByte(3) = 0 Then
                    InverterState = ReceData(3) * 256 + ReceData(4)
                ElseIf sendByte(2) = &HF0 And sendByte(3) = 20 Then
                    FreDecimalNum = ReceData(3) * 256 + ReceData(4)
                ElseIf sendByte(2) = &H90 And sendByte(3) = 0 Then
                    AxiSeg_Display.Value = (ReceData(3) * 256 + ReceData(4)) * (0.1 ^ FreDecimalNum)
                ElseIf sendByte(2) = &H80 And sendByte(3) = 0 Then
                    FaultCode = ReceData(3) * 256 + ReceData(4)

                    If FaultCode = 0 Then
                        Btn_Reset.FlatStyle = FlatStyle.Popup
                    End If
                    If SoftLanguage = "zh" Then
                        ' FaultCode indexes the fault tables directly, so each table needs an
                        ' entry for every code the drive can report.
                        Tbx_FaultContent.Text = "故障原因：" & FaultTable(FaultCode)
                    Else
                        Tbx_FaultContent.Text = "Fault Reason：" & FaultTable_en(FaultCode)
                    End If

                    ' While a fault is present polling stops and the grid batch read restarts from
                    ' offset 0; Timer1 comes back on only when that read completes.
                    If FaultCode > 0 Then
                        Timer1.Enabled = False
                        AlreadyReadNum = 0
                        SendCommandPack(SlaveID, 1, &H70, 0, 12)
                        SerialPort1.Write(sendByte, 0, sendByte.Length)
                    End If
                ElseIf sendByte(2) = &H71 Then
                    ' The low address byte of the monitor request picks the MonitorValue slot that
                    ' Timer1_Tick later reads through CmbPlotAdress.
                    MonitorValue(sendByte(3)) = ReceData(3) * 256 + ReceData(4)
                ElseIf sendByte(2) = &H70 Then
                    Dim j As Short
                    For j = 0 To ReceData(2) - 1 Step 2
                        ' Each 2-byte pair becomes one value stored after those already read; with
                        ' AlreadyReadNum 12, the pair at j = 4 goes to FaultGroup(14).
                        FaultGroup(AlreadyReadNum + (j / 2)) = ReceData(3 + j) * 256 + ReceData(4 + j)
                    Next
                    AlreadyReadNum = AlreadyReadNum + (ReceData(2) / 2)                    '注意是发送字节数，2个字节为一个数，不是返回字节！！！
                    ' Requests stay at 12 values until fewer remain; with a count of 30 the reads
                    ' are 12, 12 and then 6.
                    If GroupContent(3, 0).FunCode_Num - AlreadyReadNum >= 12 Then          '每次读取12个
                        ReadNum = 12
                    Else
                        ReadNum = GroupContent(3, 0).FunCode_Num - AlreadyReadNum
                    End If
                    ' Each further request is sent directly from here, not from the timer, which
                    ' stays off until the read completes.
                    If AlreadyReadNum < GroupContent(3, 0).FunCode_Num Then
                        SendCommandPack(SlaveID, 1, &H70, AlreadyReadNum, ReadNum)         '未读取完12个读取剩余，除以二是因为收到2个字节才算一个数，发送时一个寄存器就是一个数。
                        SerialPort1.Write(sendByte, 0, sendByte.Length)
                    Else
                        Dim i As Short
                        For i = 0 To GroupContent(3, 0).FunCode_Num - 1
                            ' Only rows whose Column11 holds a value are filled; rows 0 to 2 show
                            ' a code with its fault text and the rest show a scaled number.
                            If (GridView_U0.Rows(i).Cells("Column11").EditedFormattedValue <> Nothing) Then
                                If i < 3 Then
                                    If SoftLanguage = "zh" Then
                                        GridView_U0.Rows(i).Cells("Column5").Value = FaultGroup(i) & "," & FaultTable(FaultGroup(i))
                                    Else
                                        GridView_U0.Rows(i).Cells("Column5").Value = FaultGroup(i) & "," & FaultTable_en(FaultGroup(i))
                                    End If
                                Else
                                    ' Rows 3, 13 and 23 take the drive's current frequency decimal
                                    ' count before being formatted, so their scaling follows it.
                                    GridView_U0.Rows(3).Cells("Column11").Value = FreDecimalNum
                                    GridView_U0.Rows(13).Cells("Column11").Value = FreDecimalNum
                                    GridView_U0.Rows(23).Cells("Column11").Value = FreDecimalNum
                                    '***********************按照小数点显示********************************
                                    GridView_U0.Rows(i).Cells("Column5").Value = Format(FaultGroup(i) * (0.1 ^ GridView_U0.Rows(i).Cells("Column11").Value), "#0." & StrDup(GridView_U0.Rows(i).Cells("Column11").Value, "0")) & GridView_U0.Rows(i).Cells("Column13").Value
                                End If
                            End If
                        Next
                        ' Resets the batch counters so the next fault or a reopened form starts
                        ' again from offset 0, then resumes polling.
                        AlreadyReadNum = 0
                        ReadNum = 0
                        Timer1.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub LblReturn_Click(sender As Object, e As EventArgs) Handles LblReturn.Click

        Timer1.Enabled = False
        ' Stops further replies from being marshalled to a form that is closing.
        RemoveHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        ' Lets any reply already passed to Invoke finish before the form goes away.
        Application.DoEvents()
        Close()
    End Sub

    ''' <summary>
    ''' The UI culture is set from SoftLanguage before InitializeComponent so the designer loads
    ''' resources in that language.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器所必需的。
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(SoftLanguage)    '调用该相对应的语言
        InitializeComponent()

    End Sub


    Private Sub Btn_Stop_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Stop.Click

        If SerialPort1.IsOpen = True Then
            ' Sends the &H20 command with value 6 and puts both run buttons back into their
            ' clickable state.
            SendCommandPack(SlaveID, 2, &H20, 0, 6)
            SerialPort1.Write(sendByte, 0, sendByte.Length)
            Btn_Stop.FlatStyle = FlatStyle.Standard
            Btn_FWD.FlatStyle = FlatStyle.Popup      '正反转重置
            Btn_REV.FlatStyle = FlatStyle.Popup
            Btn_FWD.Enabled = True
            Btn_REV.Enabled = True

        Else
            Timer1.Enabled = False                 '关闭定时器
            If SoftLanguage = "zh" Then
                MsgBox("请确认连接是否断开")
                Main.ToolLabel2.Text = "通讯已断开！"
            Else
                MsgBox("Please confirm whether the connection is disconnected.")
                Main.ToolLabel2.Text = "Communications have been disconnected！"
            End If
            Main.ToolLabel2.BackColor = Color.Red
        End If
    End Sub
    Private Sub Btn_Reset_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Reset.Click
        If SerialPort1.IsOpen = True Then
            ' Same &H20 command as Button1, with value 7, but this handler also restores the run
            ' buttons' styles.
            SendCommandPack(SlaveID, 2, &H20, 0, 7)
            SerialPort1.Write(sendByte, 0, sendByte.Length)
            Btn_Reset.FlatStyle = FlatStyle.Standard
            Btn_FWD.FlatStyle = FlatStyle.Popup      '正反转重置
            Btn_REV.FlatStyle = FlatStyle.Popup
            Btn_FWD.Enabled = True
            Btn_REV.Enabled = True
        Else
            Timer1.Enabled = False                 '关闭定时器
            If SoftLanguage = "zh" Then
                MsgBox("请确认连接是否断开")
                Main.ToolLabel2.Text = "通讯已断开！"
            Else
                MsgBox("Please confirm whether the connection is disconnected.")
                Main.ToolLabel2.Text = "Communications have been disconnected！"
            End If
            Main.ToolLabel2.BackColor = Color.Red
        End If
    End Sub

    Private Sub Btn_FWD_Click(sender As System.Object, e As System.EventArgs) Handles Btn_FWD.Click
        ' Moves focus to Stop so that a key press does not repeat the direction just clicked.
        Btn_Stop.Focus()
        ' Direction commands are only sent while the remote-control switch is on.
        If RemoteControlBit.IsOn = True Then
            If SerialPort1.IsOpen = True Then
                ' Value 1 is sent for forward and value 2 for reverse; the button just used is
                ' disabled until Stop or Reset re-enables it.
                SendCommandPack(SlaveID, 2, &H20, 0, 1)
                SerialPort1.Write(sendByte, 0, sendByte.Length)
                Btn_FWD.Enabled = False
                Btn_FWD.FlatStyle = FlatStyle.Standard
                Btn_REV.Enabled = True
                Btn_REV.FlatStyle = FlatStyle.Popup
            Else
                Timer1.Enabled = False                 '关闭定时器
                If SoftLanguage = "zh" Then
                    MsgBox("请确认连接是否断开")
                    Main.ToolLabel2.Text = "通讯已断开！"
                Else
                    MsgBox("Please confirm whether the connection is disconnected.")
                    Main.ToolLabel2.Text = "Communications have been disconnected！"
                End If
                Main.ToolLabel2.BackColor = Color.Red
            End If
        Else
            If SoftLanguage = "zh" Then
                MsgBox("请确认是否允许远程控制")
            Else
                MsgBox("Please confirm whether to allow remote control.")
            End If

        End If
    End Sub
    Private Sub Btn_REV_Click(sender As System.Object, e As System.EventArgs) Handles Btn_REV.Click
        Btn_Stop.Focus()
        If RemoteControlBit.IsOn = True Then
            If SerialPort1.IsOpen = True Then
                SendCommandPack(SlaveID, 2, &H20, 0, 2)
                SerialPort1.Write(sendByte, 0, sendByte.Length)
                Btn_FWD.Enabled = True
                Btn_REV.Enabled = False
                Btn_FWD.FlatStyle = FlatStyle.Popup
                Btn_REV.FlatStyle = FlatStyle.Standard
            Else
                Timer1.Enabled = False                 '关闭定时器
                If SoftLanguage = "zh" Then
                    MsgBox("请确认连接是否断开")
                    Main.ToolLabel2.Text = "通讯已断开！"
                Else
                    MsgBox("Please confirm whether the connection is disconnected.")
                    Main.ToolLabel2.Text = "Communications have been disconnected！"
                End If
                Main.ToolLabel2.BackColor = Color.Red
            End If
        Else
            If SoftLanguage = "zh" Then
                MsgBox("请确认是否允许远程控制")
            Else
                MsgBox("Please confirm whether to allow remote control.")
            End If
        End If
    End Sub

    Private Sub Cmb_Monitor1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_Monitor1.SelectedIndexChanged
        ' The unit comes from MonitorItemUnit at the combo index itself, while the reading uses
        ' CmbPlotAdress at index + 1.
        Lbl_unit1.Text = MonitorItemUnit(Cmb_Monitor1.SelectedIndex)                           '每个角标决定一个监视的含义，同时也决定单位
    End Sub

    Private Sub Cmb_Monitor2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_Monitor2.SelectedIndexChanged
        Lbl_unit2.Text = MonitorItemUnit(Cmb_Monitor2.SelectedIndex)
    End Sub

    Private Sub Cmb_Monitor3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Cmb_Monitor3.SelectedIndexChanged
        Lbl_unit3.Text = MonitorItemUnit(Cmb_Monitor3.SelectedIndex)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If SerialPort1.IsOpen Then
            ' Sends the same command and value as Btn_Reset_Click, without changing any button
            ' state.
            SendCommandPack(SlaveID, 2, &H20, 0, 7)
            SerialPort1.Write(sendByte, 0, sendByte.Length)
        Else
            Timer1.Enabled = False                 '关闭定时器
            If SoftLanguage = "zh" Then
                MsgBox("请确认连接是否断开")
                Main.ToolLabel2.Text = "通讯已断开！"
            Else
                MsgBox("Please confirm whether the connection is disconnected.")
                Main.ToolLabel2.Text = "Communications have been disconnected！"
            End If
            Main.ToolLabel2.BackColor = Color.Red
        End If
    End Sub

    Private Sub RemoteControlBit_Toggled(sender As Object, e As EventArgs) Handles RemoteControlBit.Toggled

        ' Writes 2 to &HF0 address 4 when the switch turns on and 0 when it turns off. The frame
        ' is built either way but sent only if the port is open.
        If RemoteControlBit.IsOn = True Then
            SendCommandPack(SlaveID, 2, &HF0, 4, 2)
        Else
            SendCommandPack(SlaveID, 2, &HF0, 4, 0)
        End If
        If SerialPort1.IsOpen Then
            SerialPort1.Write(sendByte, 0, sendByte.Length)
        Else
            Timer1.Enabled = False                 '关闭定时器
            If SoftLanguage = "zh" Then
                MsgBox("请确认连接是否断开")
                Main.ToolLabel2.Text = "通讯已断开！"
            Else
                MsgBox("Please confirm whether the connection is disconnected.")
                Main.ToolLabel2.Text = "Communications have been disconnected！"
            End If
            Main.ToolLabel2.BackColor = Color.Red
        End If
    End Sub

    Private Sub AxiSeg_Display_OnClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxiSeg_Display.OnClick
        Form1.Show()
        Form1.TopMost = True
        ' Polling stops while Form1 is shown, so no timer request overwrites sendByte or the
        ' display value meanwhile.
        Timer1.Enabled = False

    End Sub

    Private Sub AxiSeg_Display_OnValueChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxiSeg_Display.OnValueChange
        ' A value change sends the new frequency only while ModifyFre is set, and clearing it
        ' afterwards limits each setting to one send.
        If SerialPort1.IsOpen And ModifyFre Then

            ' Scaled by the drive's frequency decimal count, so 50.00 with 2 decimals is sent as 5000.
            SendCommandPack(SlaveID, 2, &H90, 0, AxiSeg_Display.Value * 10 ^ FreDecimalNum)
            SerialPort1.Write(sendByte, 0, sendByte.Length)
            ModifyFre = False

        ElseIf (SerialPort1.IsOpen = False) Then                     '串口断开则关闭定时器
            Timer1.Enabled = False                 '关闭定时器
            If SoftLanguage = "zh" Then
                MsgBox("请确认连接是否断开")
                Main.ToolLabel2.Text = "通讯已断开！"
            Else
                MsgBox("Please confirm whether the connection is disconnected.")
                Main.ToolLabel2.Text = "Communications have been disconnected！"
            End If
            Main.ToolLabel2.BackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Clicking the form closes an open Form1 and resumes the polling that AxiSeg_Display_OnClick
    ''' stopped.
    ''' </summary>
    Private Sub RemoteControl_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        If Form1.Visible Then
            Form1.Close()
            Timer1.Enabled = True
        End If
    End Sub
End Class
