' Plots up to four device values live by polling a serial slave. Timer1 sends one read request per
' tick for the next channel in the group picked by the selected combos. The port's receive event
' checks the seven-byte reply and appends the scaled value to the matching chart channel.
' DataReceived and sendByte are shared by both paths: a new request is built only after the
' previous reply was accepted, and otherwise the last request is resent. X values are tick counts,
' shown as milliseconds only in the data cursor hint.
Imports System.IO.Ports
Imports System.Threading
Imports DevExpress.XtraEditors

Public Class Plot


    ''' <summary>
    ''' X value of every point; it rises once per tick while the port is open, whether or not a
    ''' reply came.
    ''' </summary>
    Private TimeTick As UInt64
    ''' <summary>
    ''' Set by an accepted reply and cleared when a request is sent; starting True lets the first
    ''' tick send at once.
    ''' </summary>
    Private DataReceived As Boolean = True
    ''' <summary>
    ''' Selected index of each channel combo; zero means the channel is off, and the index picks
    ''' both the request address from CmbPlotAdress and the decimal count from PlotValue_decimalNum.
    ''' </summary>
    Private Plot1AdressL As Byte
    Private Plot2AdressL As Byte
    Private Plot3AdressL As Byte
    Private Plot4AdressL As Byte
    ''' <summary>
    ''' Position in the current group's Plot_Group list; it wraps to zero at Plot_Num.
    ''' </summary>
    Dim plotSendindex As Int16

    ''' <summary>
    ''' Consecutive ticks that passed without an accepted reply.
    ''' </summary>
    Dim NotReceive As Byte
    ''' <summary>
    ''' Nonzero after a channel selection changes; it counts up per reply and suppresses plotting
    ''' until it wraps back to zero.
    ''' </summary>
    Dim ChangeBit As Byte
    ''' <summary>
    ''' PlotSelectBitValue holds 1, 2, 4 and 8 for channels 1 to 4 and indexes PlotContent;
    ''' PlotValueIndex is the 1-based channel of the outstanding request.
    ''' </summary>
    Dim PlotSelectBitValue, PlotValueIndex As Byte

    ''' <summary>
    ''' Set True when the request just sent was the last one of the group.
    ''' </summary>
    Dim GroupAllSend As Boolean

    Private Sub Plot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler SerialPort1.DataReceived, New SerialDataReceivedEventHandler(AddressOf SerialPort1_DataReceived)
        CmbCursor.Items.Add("X-Y坐标值")
        CmbCursor.Items.Add("△X值")
        CmbCursor.Items.Add("△Y值")
        DisplayWide.Items.Add(200)
        DisplayWide.Items.Add(300)
        CheckBox2.Checked = True
        ' Below 38400 baud the first two X-axis choices are removed, so the lookup below adds 2 to
        ' the index to keep each remaining choice on its own PlotSampleTime entry.
        If SerialPort1.BaudRate < 38400 Then
            CmbXAxis.Items.RemoveAt(0)
            CmbXAxis.Items.RemoveAt(0)
        End If
        CmbXAxis.Text = "50ms"

        If SerialPort1.BaudRate < 38400 Then
            Timer1.Interval = PlotSampleTime(CmbXAxis.SelectedIndex + 2)
        Else
            Timer1.Interval = PlotSampleTime(CmbXAxis.SelectedIndex)
        End If

        AxiPlotX1.DataCursor(0).PopupEnabled = False
        AxiPlotX1.DataView(0).PopupEnabled = False
        AxiPlotX1.XAxis(0).PopupEnabled = False
        AxiPlotX1.YAxis(0).PopupEnabled = False
        AxiPlotX1.ToolBar(0).PopupEnabled = False
        AxiPlotX1.Channel(0).PopupEnabled = False
        AxiPlotX1.Channel(1).PopupEnabled = False
        AxiPlotX1.Channel(2).PopupEnabled = False
        AxiPlotX1.Channel(3).PopupEnabled = False

        AxiPlotX1.DataCursor(0).Style = iPlotLibrary.TxiPlotDataCursorStyle.ipcsValueXY
        AxiPlotX1.DisableAllTracking()
    End Sub

    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        ' Runs on the port's worker thread; Invoke needs a live handle, and it runs Data_Receiving
        ' on the UI thread that owns the chart and shared fields.
        If IsDisposed Or Not (IsHandleCreated) Then Return
        Me.Invoke(New System.EventHandler(AddressOf Data_Receiving))
    End Sub
    Private Sub Data_Receiving(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The short wait lets the rest of the reply arrive, since the event can fire after
            ' only part of it.
            Thread.Sleep(5)
            Dim Bytes As Integer = SerialPort1.BytesToRead
            ' Only a seven-byte reply is used; anything else is discarded and DataReceived stays
            ' False, so the timer later resends.
            If Bytes = 7 Then
                ' Expected length from the register count in the request: with sendByte(4)=0 and
                ' sendByte(5)=1 it is 1*2+5=7, three header bytes, two data bytes and two CRC
                ' bytes.
                Dim DataLen As Int16 = (sendByte(4) * 256 + sendByte(5)) * 2 + 5
                Dim buffer(SerialPort1.BytesToRead - 1) As Byte

                SerialPort1.Read(buffer, 0, DataLen)
                SerialPort1.DiscardInBuffer()

                ' CRC16 sets crc16hi and crc16lo from the first DataLen-2 bytes; the reply is used
                ' only if they match the last two bytes and byte 2 equals the data byte count, 2
                ' for one register.
                CRC16(buffer, DataLen - 2)
                If buffer(DataLen - 2) = crc16hi And buffer(DataLen - 1) = crc16lo Then
                    If buffer(2) = DataLen - 5 Then
                        DataReceived = True
                        Data_Handle(buffer)

                    End If
                Else
                    SerialPort1.DiscardInBuffer()
                End If
            Else
                SerialPort1.DiscardInBuffer()
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub Data_Handle(ByVal ReceData As Byte())
        Try
            ' Bytes 3 and 4 form a big-endian 16-bit value for the channel of the outstanding
            ' request; values above 32767 become negative, e.g. 65336 becomes -200.
            PlotArray(PlotValueIndex - 1) = ReceData(3) * 256 + ReceData(4)

            If PlotArray(PlotValueIndex - 1) > 32767 Then
                PlotArray(PlotValueIndex - 1) -= 65536
            End If

            ' A point is added only when the channel's combo index is nonzero and ChangeBit is
            ' zero (= binds tighter than And). The value is scaled by 0.1 to the power of the
            ' channel's decimal count, so -200 with one decimal plots -20.
            Select Case PlotValueIndex - 1
                Case 0
                    If Plot1AdressL And ChangeBit = 0 Then
                        AxiPlotX1.Channel(0).AddXY(TimeTick, PlotArray(0) * (0.1 ^ PlotValue_decimalNum(Plot1AdressL)))
                    End If
                Case 1
                    If Plot2AdressL And ChangeBit = 0 Then
                        AxiPlotX1.Channel(1).AddXY(TimeTick, PlotArray(1) * (0.1 ^ PlotValue_decimalNum(Plot2AdressL)))
                    End If
                Case 2
                    If Plot3AdressL And ChangeBit = 0 Then
                        AxiPlotX1.Channel(2).AddXY(TimeTick, PlotArray(2) * 0.1 ^ PlotValue_decimalNum(Plot3AdressL))
                    End If
                Case 3
                    If Plot4AdressL And ChangeBit = 0 Then
                        AxiPlotX1.Channel(3).AddXY(TimeTick, PlotArray(3) * 0.1 ^ PlotValue_decimalNum(Plot4AdressL))
                    End If
            End Select
            ' After a selection change ChangeBit goes 1, 2, 3, 4, 5 and then 0 on successive
            ' replies, so five replies are not plotted.
            If ChangeBit > 0 And ChangeBit < 5 Then
                ChangeBit += 1
            ElseIf ChangeBit >= 5 Then
                ChangeBit = 0
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    'Change Combined Value
    Private Sub CmbCursor_TextChanged(sender As Object, e As EventArgs) Handles CmbCursor.TextChanged

        ' Case 0 reads X-Y values on all channels; the delta styles measure on channel 0 only.
        Select Case CmbCursor.SelectedIndex
            Case 0
                AxiPlotX1.DataCursor(0).Style = iPlotLibrary.TxiPlotDataCursorStyle.ipcsValueXY
                AxiPlotX1.DataCursor(0).ChannelName = "<All>"
            Case 1
                AxiPlotX1.DataCursor(0).Style = iPlotLibrary.TxiPlotDataCursorStyle.ipcsDeltaX
                AxiPlotX1.DataCursor(0).ChannelName = AxiPlotX1.Channel(0).Name
            Case 2
                AxiPlotX1.DataCursor(0).Style = iPlotLibrary.TxiPlotDataCursorStyle.ipcsDeltaY
                AxiPlotX1.DataCursor(0).ChannelName = AxiPlotX1.Channel(0).Name
        End Select
    End Sub

    Private Sub LblReturn_Click(sender As Object, e As EventArgs) Handles LblReturn.Click
        ' Stops polling and detaches the receive handler before closing; DoEvents lets messages
        ' already queued run first.
        Timer1.Enabled = False
        RemoveHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived
        Application.DoEvents()
        Me.Close()

    End Sub

    Private Sub DisplayWide_TextChanged(sender As Object, e As EventArgs) Handles DisplayWide.TextChanged
        ' A nonempty CmbCursor list shows that Load has run, so text changes raised during
        ' InitializeComponent leave the chart alone.
        If CmbCursor.Items.Count > 0 Then
            AxiPlotX1.XAxis(0).Span = Val(DisplayWide.Text)
        End If
    End Sub

    Private Sub Y_Value_TextChanged(sender As Object, e As EventArgs) Handles Y_Value.TextChanged
        If CmbCursor.Items.Count > 0 Then
            AxiPlotX1.YAxis(0).Span = Val(Y_Value.Text)
        End If

    End Sub

    Private Sub CheckBox2_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckStateChanged
        ' Checked scrolls a window of DisplayWide ticks; unchecked, the axis expands to keep all
        ' data in view.
        If CheckBox2.Checked Then
            AxiPlotX1.XAxis(0).TrackingStyle = iPlotLibrary.TxiPlotTrackingStyle.iptsScrollPage
            AxiPlotX1.XAxis(0).Span = Val(DisplayWide.Text)
        Else
            AxiPlotX1.XAxis(0).TrackingStyle = iPlotLibrary.TxiPlotTrackingStyle.iptsExpand
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Try
            If SerialPort1.IsOpen Then
                If DataReceived Then
                    NotReceive = 0

                    ' Plot_Group for the current mask lists the channel numbers to poll in order;
                    ' the request for one register at that channel's address goes out from
                    ' sendByte below.
                    Select Case PlotContent(PlotSelectBitValue).Plot_Group(plotSendindex)
                        Case 1
                            SendCommandPack(SlaveID, &H1, &H71, CmbPlotAdress(Plot1AdressL), 1)
                            PlotValueIndex = 1
                        Case 2
                            SendCommandPack(SlaveID, &H1, &H71, CmbPlotAdress(Plot2AdressL), 1)
                            PlotValueIndex = 2
                        Case 3
                            SendCommandPack(SlaveID, &H1, &H71, CmbPlotAdress(Plot3AdressL), 1)
                            PlotValueIndex = 3
                        Case 4
                            SendCommandPack(SlaveID, &H1, &H71, CmbPlotAdress(Plot4AdressL), 1)
                            PlotValueIndex = 4
                    End Select
                    SerialPort1.Write(sendByte, 0, sendByte.Length)
                    plotSendindex += 1
                    GroupAllSend = False
                    ' E.g. with channels 1 and 3 selected and Plot_Num 2, the index runs 0, 1, 0,
                    ' 1.
                    If plotSendindex >= PlotContent(PlotSelectBitValue).Plot_Num Then
                        plotSendindex = 0
                        GroupAllSend = True
                    End If
                    DataReceived = False
                Else
                    ' With no reply, the last request is written again on the fourth missed tick
                    ' in a row and the count restarts.
                    NotReceive += 1
                    If NotReceive > 3 Then
                        NotReceive = 0
                        SerialPort1.Write(sendByte, 0, sendByte.Length)
                    End If
                End If

                TimeTick += 1
            Else

                ' Port closed: polling stops, the user is told in the current language and Main's
                ' status label turns red.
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
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CmbPlot1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPlot1.SelectedIndexChanged
        ' Adds bit 1 when the combo leaves index 0 and subtracts it when index 0 is chosen; the
        ' index is stored afterwards so the next change compares against it. Setting ChangeBit
        ' pauses plotting for the next replies.
        If CmbPlot1.SelectedIndex Then
            If Plot1AdressL = 0 Then
                PlotSelectBitValue += 1
            End If
        Else
            PlotSelectBitValue -= 1
        End If
        Plot1AdressL = CmbPlot1.SelectedIndex
        If CmbCursor.Items.Count > 0 Then ChangeBit = 1
    End Sub

    Private Sub CmbPlot2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPlot2.SelectedIndexChanged
        ' Same as CmbPlot1, with bit 2.
        If CmbPlot2.SelectedIndex Then
            If Plot2AdressL = 0 Then
                PlotSelectBitValue += 2
            End If
        Else
            PlotSelectBitValue -= 2
        End If
        Plot2AdressL = CmbPlot2.SelectedIndex
        If CmbCursor.Items.Count > 0 Then ChangeBit = 1
    End Sub

    Private Sub CmbPlot3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPlot3.SelectedIndexChanged
        ' Same as CmbPlot1, with bit 4.
        If CmbPlot3.SelectedIndex Then
            If Plot3AdressL = 0 Then
                PlotSelectBitValue += 4
            End If
        Else
            PlotSelectBitValue -= 4
        End If
        Plot3AdressL = CmbPlot3.SelectedIndex
        If CmbCursor.Items.Count > 0 Then ChangeBit = 1
    End Sub

    Private Sub CmbPlot4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbPlot4.SelectedIndexChanged
        ' Same as CmbPlot1, with bit 8.
        If CmbPlot4.SelectedIndex Then
            If Plot4AdressL = 0 Then
                PlotSelectBitValue += 8
            End If
        Else
            PlotSelectBitValue -= 8
        End If
        Plot4AdressL = CmbPlot4.SelectedIndex
        If CmbCursor.Items.Count > 0 Then ChangeBit = 1
    End Sub

    Private Sub CmbXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbXAxis.SelectedIndexChanged
        ' Same index offset of 2 below 38400 baud as in Load.
        If SerialPort1.BaudRate < 38400 Then
            Timer1.Interval = PlotSampleTime(CmbXAxis.SelectedIndex + 2)
        Else
            Timer1.Interval = PlotSampleTime(CmbXAxis.SelectedIndex)
        End If
    End Sub

    Private Sub ClearData_Click(sender As Object, e As EventArgs) Handles ClearData.Click
        AxiPlotX1.ClearAllData()
        ' After clearing, the Y span returns to 100.
        AxiPlotX1.YAxis(0).Span = 100
    End Sub

    Private Sub AxiPlotX1_OnDataCursorCustomizeHint(ByVal sender As System.Object, ByVal e As AxiPlotLibrary.IiPlotXEvents_OnDataCursorCustomizeHintEvent) Handles AxiPlotX1.OnDataCursorCustomizeHint
        If AxiPlotX1.DataCursor(0).Style = iPlotLibrary.TxiPlotDataCursorStyle.ipcsDeltaX Then
            ' A tick difference is shown times the sample time with "ms", e.g. 4 ticks of 50ms show as 200ms.
            e.aText = (e.aText * Timer1.Interval) & "ms"
        End If
    End Sub

    Public Sub New()
        ' Setting the UI culture before InitializeComponent makes the form's localized resources
        ' load in SoftLanguage.
        Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(Module1.SoftLanguage)
        InitializeComponent()
        Plot1AdressL = 3
    End Sub

    Private Sub AxiPlotX1_OnToolBarButtonClick(sender As Object, e As AxiPlotLibrary.IiPlotXEvents_OnToolBarButtonClickEvent) Handles AxiPlotX1.OnToolBarButtonClick
        ' The resume button re-enables Timer1 so polling starts again.
        If e.buttonType = iPlotLibrary.TxiPlotToolBarButtonType.iptbbtResume Then
            Timer1.Enabled = True
        End If
    End Sub

End Class
