' Shows one group of device parameters in a grid and reads or writes their live values over a
' serial link. Each row's definition comes from a database table. Loading the form or choosing a
' group sends a read request for up to 12 registers. Each reply comes through the port's
' DataReceived event, runs on the UI thread, is CRC-checked and goes to Data_Handle, which stores
' the values, fills the grid and asks for the next chunk until the group is done. Clicking a
' Column8 cell writes one value, and a reply matching the sent frame confirms it. AlreadyReadNum,
' ReadNum, groupIndex, EditRowIndex and sendByte carry each exchange from send to reply, so only
' one request should be outstanding at a time.
Imports System.Threading
Imports System.Data.OleDb
Imports System.Globalization

Public Class FunCode
    ''' <summary>
    ''' Register offset within the current group where the next read starts; it advances as replies
    ''' arrive and returns to 0 when the group is complete.
    ''' </summary>
    Dim AlreadyReadNum As Byte
    ''' <summary>
    ''' Register count of the pending read request, capped at 12, and used to find which grid rows
    ''' the latest reply covers.
    ''' </summary>
    Dim ReadNum As Byte
    ''' <summary>
    ''' Binding manager of the grid's table, suspended while a group is being read and resumed once
    ''' the last chunk is in.
    ''' </summary>
    Dim myCurrencyManager As CurrencyManager

    Private Sub FunCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The handler is attached here and removed in LblReturn_Click, so the port stops calling
        ' into this form once it closes.
        AddHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived        '添加数据接收事件
        Dim adapter As New OleDbDataAdapter("SELECT * FROM F0 ", connection)
        ds.Clear()
        connection.Open()
        adapter.Fill(ds)
        connection.Close()
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns("Column5").DefaultCellStyle.BackColor = Color.GreenYellow
        Dim i As Integer, j As Object
        Dim comcell As DataGridViewComboBoxCell
        ' Rows whose Column6 is True get a drop-down in Column7 holding a blank plus every integer
        ' from Column10 to Column9. For example, 0 and 3 give " ", 0, 1, 2, 3.
        For i = 0 To DataGridView1.Rows.Count - 1
            System.Windows.Forms.Application.DoEvents()
            If DataGridView1.Rows(i).Cells("Column6").Value = True Then
                comcell = New DataGridViewComboBoxCell
                comcell.Items.Add(" ")
                For j = DataGridView1.Rows(i).Cells("Column10").Value To DataGridView1.Rows(i).Cells("Column9").Value Step 1
                    comcell.Items.Add(j)
                Next
                DataGridView1.Rows(i).Cells("Column7") = comcell
            End If
            ' Rows with Column12 equal to 3 can't be edited, so their Column7 is locked and
            ' greyed.
            If DataGridView1.Rows(i).Cells("Column12").Value = 3 Then
                DataGridView1.Rows(i).Cells("Column7").ReadOnly = True
                DataGridView1.Rows(i).Cells("Column7").Style.BackColor = Color.Gray
            End If
        Next
        myCurrencyManager = Me.BindingContext(DataGridView1.DataSource)
        If SerialPort1.IsOpen = True Then
            groupIndex = 0
            ReadNum = 12
            ' The first read always asks for registers 0 to 11 of group code &HF0, which matches
            ' the F0 table loaded above.
            SendCommandPack(SlaveID, 1, &HF0, 0, ReadNum)
            SerialPort1.Write(sendByte, 0, sendByte.Length)        '发送数据
        Else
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

    Private Sub DataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim FunCodeType As Byte
        ' RowIndex -1 is the header row, so only clicks on data rows in Column8 write a value.
        If e.ColumnIndex = Column8.Index And e.RowIndex <> -1 Then
            groupIndex = cmbfuncode2.SelectedIndex
            ' With selected index 2, list positions above 0 move up by one, so position 1 means
            ' group 2.
            If cmbfuncode1.SelectedIndex = 2 And groupIndex > 0 Then
                groupIndex = groupIndex + 1
            End If
            Select Case cmbfuncode1.Text
                Case "F"
                    ' The group code is a letter-specific high hex digit followed by groupIndex as
                    ' the low digit. For example, "H" with groupIndex 3 gives "&HA3" = 163, and
                    ' "F" with 10 gives &HFA.
                    FunCodeType = CInt("&HF" & Hex(groupIndex))
                Case "H"
                    FunCodeType = CInt("&HA" & Hex(groupIndex))
                Case "L"
                    FunCodeType = CInt("&HB" & Hex(groupIndex))
                Case "U"
                    If groupIndex = 0 Then
                        FunCodeType = &H70
                    ElseIf groupIndex = 1 Then
                        FunCodeType = &H71
                    End If
            End Select
            EditRowIndex = e.RowIndex
            If DataGridView1.Rows(EditRowIndex).Cells("Column7").Value <> Nothing And SerialPort1.IsOpen = True Then
                ' The value is scaled to a raw integer by 10^Column11, so 12.5 with one decimal
                ' becomes 125.
                EditOkValue = DataGridView1.Rows(EditRowIndex).Cells("Column7").Value * 10 ^ DataGridView1.Rows(EditRowIndex).Cells("Column11").Value
                If DataGridView1.Rows(EditRowIndex).Cells("Column12").Value > 8 Then
                    If EditOkValue < 0 Then
                        ' Where Column12 is above 8, a negative value is stored as 16-bit two's
                        ' complement, so -5 becomes 65531.
                        EditOkValue = EditOkValue + &H10000
                    End If
                End If
                ' The grid row index is the register address within the group, and the value is
                ' sent with command type 2.
                SendCommandPack(SlaveID, 2, FunCodeType, EditRowIndex, EditOkValue)        '写功能码指令 
                SerialPort1.Write(sendByte, 0, sendByte.Length)        '发送数据
            End If
            ' The selection is cleared whether or not a frame was sent.
            DataGridView1.Rows(EditRowIndex).Cells("Column7").Value = ""
        End If
    End Sub
    ''' <summary>
    ''' With a handler in place, the grid does not show its own error dialog, and its data errors
    ''' are simply ignored.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError

    End Sub
    Private Sub Data_Handle(ByVal ReceData As Byte())
        Dim index As Short
        ' Sizes the group's value array to its register count while keeping values read earlier in
        ' this pass.
        ReDim Preserve GroupContent(cmbfuncode1.SelectedIndex, groupIndex).Funcode_Value(GroupContent(cmbfuncode1.SelectedIndex, groupIndex).FunCode_Num - 1)
        ' A second byte of 3 marks a read reply. Byte 2 is the data byte count, and the data then
        ' follows as big-endian 16-bit pairs.
        If ReceData(1) = 3 Then
            myCurrencyManager.SuspendBinding()
            For index = 0 To ReceData(2) - 1 Step 2
                ' Each pair lands at AlreadyReadNum plus its pair number. For example, bytes 0x01
                ' 0x2C become 300.
                GroupContent(cmbfuncode1.SelectedIndex, groupIndex).Funcode_Value(AlreadyReadNum + index / 2) = ReceData(3 + index) * 256 + ReceData(4 + index)
            Next
            AlreadyReadNum = AlreadyReadNum + ReceData(2) / 2
            ' These are the rows covered by this reply, on the assumption that it returned exactly
            ' ReadNum registers.
            For index = AlreadyReadNum - ReadNum To AlreadyReadNum - 1
                If DataGridView1.Rows(index).Cells("Column11").EditedFormattedValue <> Nothing Then
                    If DataGridView1.Rows(index).Cells("Column12").Value > 8 Then
                        ' For signed rows, raw values above 32767 map back to negatives, so 65531
                        ' becomes -5.
                        If GroupContent(cmbfuncode1.SelectedIndex, groupIndex).Funcode_Value(index) > 32767 Then
                            GroupContent(cmbfuncode1.SelectedIndex, groupIndex).Funcode_Value(index) = GroupContent(cmbfuncode1.SelectedIndex, groupIndex).Funcode_Value(index) - &H10000
                        End If
                    End If
                    ' Shows the value divided by 10^Column11 with that many decimals, so raw 1234
                    ' with Column11 = 2 is shown as "12.34".
                    DataGridView1.Rows(index).Cells("Column5").Value = Format(GroupContent(cmbfuncode1.SelectedIndex, groupIndex).Funcode_Value(index) * 0.1 ^ DataGridView1.Rows(index).Cells("Column11").Value, "#0." & StrDup(DataGridView1.Rows(index).Cells("Column11").Value, "0"))
                End If
            Next
            ' The next chunk is whatever remains, up to 12. With 30 registers and 24 read, it asks
            ' for 6.
            If GroupContent(cmbfuncode1.SelectedIndex, groupIndex).FunCode_Num - AlreadyReadNum >= 12 Then
                ReadNum = 12
            Else
                ReadNum = GroupContent(cmbfuncode1.SelectedIndex, groupIndex).FunCode_Num - AlreadyReadNum
            End If
            ' While registers remain, the same group code is requested again from the new offset.
            ' The reply comes back through this method again.
            If AlreadyReadNum < GroupContent(cmbfuncode1.SelectedIndex, groupIndex).FunCode_Num Then
                Select Case cmbfuncode1.Text
                    Case "F"
                        SendCommandPack(SlaveID, 1, Val("&HF" & Hex(groupIndex)), AlreadyReadNum, ReadNum)
                    Case "H"
                        SendCommandPack(SlaveID, 1, Val("&HA" & Hex(groupIndex)), AlreadyReadNum, ReadNum)
                    Case "L"
                        SendCommandPack(SlaveID, 1, Val("&HB" & Hex(groupIndex)), AlreadyReadNum, ReadNum)
                    Case "U"
                        If groupIndex = 0 Then
                            SendCommandPack(SlaveID, 1, &H70, AlreadyReadNum, ReadNum)
                        ElseIf groupIndex = 1 Then
                            SendCommandPack(SlaveID, 1, &H71, AlreadyReadNum, ReadNum)
                        End If
                End Select
                SerialPort1.Write(sendByte, 0, sendByte.Length)        '发送数据
            Else
                ' After the last chunk, Column5 is highlighted where its value differs from
                ' Column3. Where Column3 is empty, every row except those whose Column2 is the
                ' reserved label is highlighted.
                For index = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(index).Cells("Column3").EditedFormattedValue = Nothing Then
                        If DataGridView1.Rows(index).Cells("Column2").Value <> "保留" And DataGridView1.Rows(index).Cells("Column2").Value <> "Retain" Then
                            DataGridView1.Rows(index).Cells("Column5").Style.BackColor = Color.CadetBlue
                        End If
                    ElseIf DataGridView1.Rows(index).Cells("Column3").Value <> Convert.ToSingle(DataGridView1.Rows(index).Cells("Column5").Value) Then
                        DataGridView1.Rows(index).Cells("Column5").Style.BackColor = Color.CadetBlue
                    End If
                Next
                myCurrencyManager.ResumeBinding()
                AlreadyReadNum = 0
            End If
        Else
            ' Any other reply counts as a write confirmation only if its bytes match the start of
            ' the frame just sent, byte for byte.
            For index = 0 To ReceData.Length - 1
                If ReceData(index) <> sendByte(index) Then Exit For
            Next
            If index = ReceData.Length Then
                If DataGridView1.Rows(EditRowIndex).Cells("Column12").Value > 8 Then
                    ' Turns the stored two's complement value back into a signed one for display,
                    ' reversing the encoding done in the click handler.
                    If EditOkValue > 32767 Then
                        EditOkValue = EditOkValue - &H10000
                    End If
                End If
                DataGridView1.Rows(EditRowIndex).Cells("Column5").Value = Format(EditOkValue * 0.1 ^ DataGridView1.Rows(EditRowIndex).Cells("Column11").Value, "#0." & StrDup(DataGridView1.Rows(EditRowIndex).Cells("Column11").Value, "0"))
                ' Colour shows whether the written value now matches Column3: blue where it
                ' differs and the normal green where it matches.
                If DataGridView1.Rows(EditRowIndex).Cells("Column3").EditedFormattedValue <> Nothing Then
                    If DataGridView1.Rows(EditRowIndex).Cells("Column3").Value <> Convert.ToSingle(DataGridView1.Rows(EditRowIndex).Cells("Column5").Value) Then
                        DataGridView1.Rows(EditRowIndex).Cells("Column5").Style.BackColor = Color.CadetBlue
                    Else
                        DataGridView1.Rows(EditRowIndex).Cells("Column5").Style.BackColor = Color.GreenYellow
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub LblReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblReturn.Click
        ' Removing the handler first, then letting pending messages run, keeps queued port
        ' callbacks from calling into the form while it closes.
        RemoveHandler SerialPort1.DataReceived, AddressOf SerialPort1_DataReceived       '卸载数据接收事件
        System.Windows.Forms.Application.DoEvents()
        Me.Close()
    End Sub
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        ' Invoke would fail on a closed form or one with no window handle, so those events are
        ' dropped.
        If Me.IsDisposed = True Or Me.IsHandleCreated = False Then
            Exit Sub
        Else
            ' Runs the read on the UI thread, so the grid and the shared state are only touched
            ' there.
            Me.Invoke(New System.EventHandler(AddressOf Data_Receiving))
        End If
    End Sub
   
    Private Sub Data_Receiving(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The pause lets the rest of the frame arrive. Fewer than 7 bytes are left in the
            ' buffer for a later event.
            Thread.Sleep(200)
            If SerialPort1.BytesToRead >= 7 Then
                Dim ReadLen As Byte = SerialPort1.BytesToRead
                Dim ReceData(ReadLen - 1) As Byte   '定义缓冲区数组
                For i = 0 To ReadLen - 1
                    ReceData(i) = SerialPort1.ReadByte
                Next
                ' Anything that arrives after the count was taken is discarded, so each frame is
                ' handled on its own.
                SerialPort1.DiscardInBuffer()
                ' The CRC covers every byte except the last two, which must hold crc16hi and then
                ' crc16lo.
                CRC16(ReceData, ReadLen - 2)
                If ReceData(ReadLen - 2) = crc16hi And ReceData(ReadLen - 1) = crc16lo Then
                    Data_Handle(ReceData)
                Else
                    ' On a CRC mismatch the last request is sent again.
                    SerialPort1.Write(sendByte, 0, sendByte.Length)        '发送数据
                End If
            End If
        Catch ex As Exception
            ' Failures in reading or handling are shown in a message box, and the exchange stops
            ' until the next send.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim namegroup As String = cmbfuncode2.Text
        ' The group name selects the table to load, and any "]" is removed so the name stays
        ' inside the brackets.
        Dim adapter As New OleDbDataAdapter(String.Format("SELECT * FROM [{0}] ", namegroup.Replace("]", "")), connection)
        ' Resetting the offset starts the group's read from its first register.
        AlreadyReadNum = 0
        ds.Clear()
        connection.Open()
        adapter.Fill(ds)
        connection.Close()
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns("Column5").DefaultCellStyle.BackColor = Color.GreenYellow
        Dim i As Integer, j As Object
        Dim comcell As DataGridViewComboBoxCell
        For i = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Rows(i).Cells("Column6").Value = True Then
                comcell = New DataGridViewComboBoxCell
                comcell.Items.Add(" ")
                For j = DataGridView1.Rows(i).Cells("Column10").Value To DataGridView1.Rows(i).Cells("Column9").Value Step 1
                    comcell.Items.Add(j)
                Next
                DataGridView1.Rows(i).Cells("Column7") = comcell
            End If
            If DataGridView1.Rows(i).Cells("Column12").EditedFormattedValue <> Nothing Then
                If DataGridView1.Rows(i).Cells("Column12").Value = 3 Then
                    DataGridView1.Rows(i).Cells("Column7").ReadOnly = True
                    DataGridView1.Rows(i).Cells("Column7").Style.BackColor = Color.Gray
                End If
            End If
        Next
        groupIndex = cmbfuncode2.SelectedIndex
        If cmbfuncode1.SelectedIndex = 2 And groupIndex > 0 Then
            groupIndex = groupIndex + 1
        End If
        ' In this case reading starts at register 1, so row 0 gets no value.
        If cmbfuncode1.SelectedIndex = 2 And groupIndex = 0 Then
            AlreadyReadNum = 1
        End If
        ' The first request is capped at 12 registers. Data_Handle asks for the rest.
        If GroupContent(cmbfuncode1.SelectedIndex, groupIndex).FunCode_Num - AlreadyReadNum >= 12 Then
            ReadNum = 12
        Else
            ReadNum = GroupContent(cmbfuncode1.SelectedIndex, groupIndex).FunCode_Num - AlreadyReadNum
        End If
        Select Case cmbfuncode1.Text
            Case "F"
                ' Group codes are built the same way as in the click handler, here through Val.
                SendCommandPack(SlaveID, 1, Val("&HF" & Hex(groupIndex)), AlreadyReadNum, ReadNum)
            Case "H"
                SendCommandPack(SlaveID, 1, Val("&HA" & Hex(groupIndex)), AlreadyReadNum, ReadNum)
            Case "L"
                SendCommandPack(SlaveID, 1, Val("&HB" & Hex(groupIndex)), AlreadyReadNum, ReadNum)
            Case "U"
                If groupIndex = 0 Then
                    SendCommandPack(SlaveID, 1, &H70, AlreadyReadNum, ReadNum)
                ElseIf groupIndex = 1 Then
                    SendCommandPack(SlaveID, 1, &H71, AlreadyReadNum, ReadNum)
                End If
        End Select
        If SerialPort1.IsOpen = True Then
            SerialPort1.Write(sendByte, 0, sendByte.Length)        '发送数据
        Else
            If SoftLanguage = "zh" Then
                MsgBox("请确认连接是否断开")
            Else
                MsgBox("Please confirm whether the connection is disconnected.")
            End If
        End If
    End Sub

    Private Sub cmbfuncode1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbfuncode1.SelectedIndexChanged
        ' Fills the group list for the chosen letter and selects its first entry. An unknown
        ' letter leaves it empty.
        cmbfuncode2.Properties.Items.Clear()
        Select Case cmbfuncode1.Text
            Case "F"
                cmbfuncode2.Properties.Items.AddRange(New Object() {"F0", "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "FA", "FB", "FC", "FD", "FE"})
                cmbfuncode2.Text = "F0"
            Case "L"
                cmbfuncode2.Properties.Items.AddRange(New Object() {"L0", "L2", "L3", "L4", "L5", "L6"})
                cmbfuncode2.Text = "L0"
            Case "H"
                cmbfuncode2.Properties.Items.AddRange(New Object() {"H0", "H1", "H2", "H3"})
                cmbfuncode2.Text = "H0"
            Case "U"
                cmbfuncode2.Properties.Items.AddRange(New Object() {"U0", "U1"})
                cmbfuncode2.Text = "U0"
            Case Else
                cmbfuncode2.Text = ""
        End Select
    End Sub

    Public Sub New()
        ' The UI culture is set before InitializeComponent, so the form's localized resources load
        ' in the chosen language.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(SoftLanguage)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub
End Class
