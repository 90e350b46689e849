' Lets the user choose serial port settings and a slave address, opens the port, sends one request
' and judges from the reply whether the link is up. BtnConnect_Click configures and opens
' SerialPort1, writes sendByte and starts Timer1. Replies arrive through SerialPort1_DataReceived,
' which hands them to Data_Receiving on the UI thread. Data_Receiving checks the reply's CRC,
' resends on failure and sets the shared ConnectBit flag. Timer1_Tick reads ConnectBit to report
' success on the main form's status label or show a failure message, so the reply must be judged
' before the tick.
Imports System.IO.Ports

Public Class ConnectSet
    
    ''' <summary>
    ''' Counts resends of sendByte across calls to Data_Receiving; it returns to zero only when the
    ''' retry limit is reached and the port is closed.
    ''' </summary>
    Dim failNum As Byte

    Private Sub BtnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConnect.Click

        'set serialport1 property
        If SerialPort1.IsOpen = True Then SerialPort1.Close()


        ' Non-numeric baud or address text throws inside this Try, and the message is shown in a
        ' box.
        Try
            With SerialPort1
                .PortName = cboCommPorts.Text
                .BaudRate = cboCommBaud.Text
                .DataBits = 8
                ' The indexes follow the item order added in ConnectSet_Load: 0 is "8, N, 2", 1 is
                ' "8, E, 1", 2 is "8, O, 1" and 3 is "8, N, 1".
                If CobDataformat.SelectedIndex = 0 Then
                    .Parity = Parity.None
                    .StopBits = StopBits.Two
                ElseIf CobDataformat.SelectedIndex = 1 Then
                    .Parity = Parity.Even
                    .StopBits = StopBits.One
                ElseIf CobDataformat.SelectedIndex = 2 Then
                    .Parity = Parity.Odd
                    .StopBits = StopBits.One
                ElseIf CobDataformat.SelectedIndex = 3 Then
                    .Parity = Parity.None
                    .StopBits = StopBits.One
                End If

            End With
            SerialPort1.Open()
            BtnDisConnect.Enabled = True
            BtnConnect.Enabled = False
            cboCommPorts.Focus()
            ' Convert.ToByte accepts only 0 to 255; because this runs after Open and the button
            ' changes, a failing conversion leaves the port open with Disconnect enabled.
            SlaveID = Convert.ToByte(CobComAdress.Text)  '设置从机ID



            If SerialPort1.IsOpen = True Then
                'open successfully,start to connect device
                SendCommandPack(SlaveID, 1, 240, 0, 1)
                SerialPort1.Write(sendByte, 0, sendByte.Length)
                Timer1.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    Private Sub ConnectSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The handler is attached here rather than with Handles, so replies are processed only
        ' after this form has loaded.
        AddHandler SerialPort1.DataReceived, New SerialDataReceivedEventHandler(AddressOf SerialPort1_DataReceived) 'add "Data_Received" Process to Comm Data Received Event
        Dim a As Integer

        '初始化端口设置
        If ConnectBit = True Then

            cboCommPorts.Text = SerialPort1.PortName
            cboCommBaud.Text = SerialPort1.BaudRate
            CobDataformat.Text = "8, N, 2"
            If SoftLanguage = "zh" Then
                CobComFormat.Text = "标准"
            Else
                CobComFormat.Text = "Standard"
            End If


            CobComAdress.Text = "1"
            Me.BtnDisConnect.Enabled = True
            BtnConnect.Enabled = False

        Else
            If SoftLanguage = "zh" Then
                ' Item 0 is the refresh entry, so real port names start at index 1.
                cboCommPorts.Items.Add("刷新")
            Else
                cboCommPorts.Items.Add("Refresh")
            End If
            For a = 0 To My.Computer.Ports.SerialPortNames.Count - 1 'check all available COM ports and list
                cboCommPorts.Items.Add(My.Computer.Ports.SerialPortNames.Item(a))
            Next

            ' After the For loop, a equals the number of ports; for example, with two ports a ends
            ' at 2, so a nonzero value means item 1 is the first port.
            If a <> 0 Then
                cboCommPorts.Text = cboCommPorts.Items(1)
            End If
            Me.BtnDisConnect.Enabled = False
            'init other device...
            cboCommBaud.Items.Add(300)
            cboCommBaud.Items.Add(600)
            cboCommBaud.Items.Add(1200)
            cboCommBaud.Items.Add(2400)
            cboCommBaud.Items.Add(4800)
            cboCommBaud.Items.Add(9600)
            cboCommBaud.Items.Add(19200)
            cboCommBaud.Items.Add(38400)
            cboCommBaud.Text = SerialPort1.BaudRate
            CobDataformat.Items.Add("8, N, 2")
            CobDataformat.Items.Add("8, E, 1")
            CobDataformat.Items.Add("8, O, 1")
            CobDataformat.Items.Add("8, N, 1")
            CobDataformat.Text = "8, N, 2"

            If SoftLanguage = "zh" Then
                CobComFormat.Items.Add("标准")
                CobComFormat.Items.Add("非标准")
                CobComFormat.Text = "标准"
            Else
                CobComFormat.Items.Add("Standard")
                CobComFormat.Items.Add("Non standard")
                CobComFormat.Text = "Standard"
            End If

            ' Offers 248 addresses, 0 through 247.
            For i = 0 To 247
                CobComAdress.Items.Add(i)

            Next
            CobComAdress.Text = "1"
            cboCommPorts.Focus()

        End If
    End Sub

    Private Sub BtnDisConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisConnect.Click
        Try
            ' Exceptions are swallowed, so if Close throws, the state changes below are skipped
            ' without notice.
            SerialPort1.Close()
            BtnDisConnect.Enabled = False
            BtnConnect.Enabled = True
            If SoftLanguage = "zh" Then
                Main.ToolLabel2.Text = "通讯连接关闭！"

            Else
                Main.ToolLabel2.Text = "Connect Closed！"
            End If

            Main.ToolLabel2.BackColor = Color.Red

            ConnectBit = False
        Catch ex As Exception

        End Try
        
    End Sub

    Private Sub cboCommPorts_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboCommPorts.SelectedIndexChanged

        ' Picking the refresh entry appends the current port names and selects the first one.
        If cboCommPorts.Text = "刷新" Or cboCommPorts.Text = "Refresh" Then
            For a = 0 To My.Computer.Ports.SerialPortNames.Count - 1 'check all available COM ports and list
                cboCommPorts.Items.Add(My.Computer.Ports.SerialPortNames.Item(a))
                cboCommPorts.Text = My.Computer.Ports.SerialPortNames.Item(0)
            Next
        End If
    End Sub


    Private Sub LblReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblReturn.Click
        Me.Close()
    End Sub


    Public Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) '端口数据接收
        ' DataReceived fires on a secondary thread, and Invoke would throw once the form is
        ' disposed or has no handle.
        If Me.IsDisposed = True Or Me.IsHandleCreated = False Then Exit Sub
        ' Invoke runs Data_Receiving on the UI thread and waits for it, so controls and Timer1 are
        ' touched only from that thread.
        Me.Invoke(New EventHandler(AddressOf Data_Receiving))
    End Sub

    Private Sub Data_Receiving(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim byteNum As Byte
        Dim receiveByte() As Byte

        Try
            ' The pause gives the rest of the reply time to arrive before counting, and it blocks
            ' the UI thread meanwhile.
            Threading.Thread.Sleep(100)
            ' A reply shorter than 7 bytes counts as a failure, the same as a bad CRC.
            If SerialPort1.BytesToRead >= 7 Then
                ' byteNum is a Byte, so more than 255 waiting bytes throw an OverflowException,
                ' which the Catch reports.
                byteNum = SerialPort1.BytesToRead
                ReDim receiveByte(SerialPort1.BytesToRead - 1)
                Dim j As Integer

                For j = 0 To byteNum - 1
                    receiveByte(j) = SerialPort1.ReadByte
                Next
                ' Bytes that arrive after the count was taken are dropped, so they do not mix into
                ' the next reply.
                SerialPort1.DiscardInBuffer()

                'check CRC 
                CRC16(receiveByte, byteNum - 2)
                If receiveByte(byteNum - 2) = crc16hi And receiveByte(byteNum - 1) = crc16lo Then
                    ConnectBit = True
                Else
                    ' failNum values 0, 1 and 2 each trigger a resend, so three resends follow the
                    ' first request before a further failure closes the port.
                    If failNum < 3 Then
                        SerialPort1.Write(sendByte, 0, sendByte.Length)
                        failNum += 1
                    Else
                        ConnectBit = False
                        failNum = 0
                        SerialPort1.Close()
                    End If

                End If

            Else
                If failNum < 3 Then
                    SerialPort1.Write(sendByte, 0, sendByte.Length)
                    failNum += 1
                Else
                    ConnectBit = False
                    failNum = 0
                    SerialPort1.Close()
                End If


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If ConnectBit = True Then
            If SoftLanguage = "zh" Then
                Main.ToolLabel2.Text = "通讯连接成功！"

            Else
                Main.ToolLabel2.Text = "Connect successfully！"
            End If

            Main.ToolLabel2.BackColor = Color.Green
            Me.Close()
        Else
            ' Stopping the timer makes the failure message appear only once.
            Timer1.Enabled = False
            BtnConnect.Enabled = True
            If SoftLanguage = "zh" Then
                MsgBox("通讯连接失败！请检查连接参数是否正确！")
            Else
                MsgBox("connection failed")
            End If
        End If
    End Sub

    Public Sub New()

        ' 此调用是设计器所必需的。
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(SoftLanguage)
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
End Class
