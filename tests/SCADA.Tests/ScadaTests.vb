Imports System.Reflection
Imports Forms = SCADA.My.MyProject

''' <summary>
''' What the program does, run through its own forms on one UI thread with the drive stand-in on a pty.
''' </summary>
<Collection("SCADA")>
Public Class ScadaTests

    ''' <summary>
    ''' Calls the protected OnCellContentClick through reflection, so the grid raises
    ''' CellContentClick for that cell as if it were clicked, with no mouse input or on-screen
    ''' layout needed.
    ''' </summary>
    Private Shared Sub Click(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    ''' <summary>
    ''' Builds the failure text for the asserts: every collected message joined with bars, then the
    ''' drive's request log, or nothing after "drive:" when no drive is passed.
    ''' </summary>
    Private Shared Function Diagnose(ByVal drive As Drive) As String
        Return "messages: " & String.Join(" | ", Messages) & " drive: " & If(drive Is Nothing, "", String.Join(" | ", drive.Log))
    End Function

    <Fact>
    Public Sub ConnectTurnsTheStatusGreenAndAnUnansweredAddressFails()
        ' OnUi runs the whole body on one UI thread, so forms are created, shown and pumped on the
        ' thread that owns them.
        OnUi(Sub()
                 Using drive As New Drive()
                     StartAndConnect(drive)
                     ' Pump keeps checking the condition and returns whether it held before its
                     ' timeout; the connect bit and the green status label both follow the first
                     ' answered read.
                     Assert.True(Pump(Function() ConnectBit), Diagnose(drive))
                     Assert.True(Pump(Function() Forms.Forms.Main.ToolLabel2.BackColor = Color.Green), Diagnose(drive))
                     ' The first request on connect is expected to be a one-register read at F000.
                     Assert.Equal("read F000 1", drive.Log(0))
                 End Using
                 ' This drive answers at address 16, and the connect call is given the matching
                 ' address.
                 Using drive As New Drive("--address", "16")
                     Messages.Clear()
                     StartAndConnect(drive, True, "16")
                     Assert.True(Pump(Function() ConnectBit), Diagnose(drive))
                 End Using
                 ' The drive keeps its default address while the program is pointed at 10, so the
                 ' test expects a connection failure, a clear connect bit and an empty drive log.
                 Using drive As New Drive()
                     Messages.Clear()
                     StartAndConnect(drive, True, "10")
                     Assert.True(Pump(Function() Messages.Any(Function(m) m.Contains("connection failed"))), Diagnose(drive))
                     Assert.False(ConnectBit)
                     Assert.Empty(drive.Log)
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub RefreshListsThePortsAgain()
        OnUi(Sub()
                 Using drive As New Drive()
                     ChooseLanguage(True)
                     Dim connect As ConnectSet = Forms.Forms.ConnectSet
                     connect.Show()
                     ' Choosing index 0 must not leave the combo showing Refresh; the test expects
                     ' the list refilled and a /dev/tty device selected.
                     connect.cboCommPorts.SelectedIndex = 0
                     Assert.NotEqual("Refresh", connect.cboCommPorts.Text)
                     Assert.StartsWith("/dev/tty", connect.cboCommPorts.Text)
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub RemoteControlShowsFaultRecordsAndRunsForwardOnlyWhileRemote()
        OnUi(Sub()
                 ' The preset registers feed the checks below: 7000 holds fault 4, 7003 holds
                 ' 5000, shown as 50.00Hz after dividing by 100, and 8000 holds fault 13.
                 Using drive As New Drive("--set", "7000=4", "--set", "7003=5000", "--set", "8000=13")
                     StartAndConnect(drive, False)
                     Dim remote As RemoteControl = Forms.Forms.RemoteControl
                     remote.Show()
                     ' The grid has all 31 rows before any reply arrives; the values fill in as
                     ' reads come back.
                     Assert.Equal(31, remote.GridView_U0.Rows.Count)
                     Assert.True(Pump(Function() Convert.ToString(remote.GridView_U0.Rows(3).Cells("Column5").Value) = "50.00Hz"), Diagnose(drive))
                     Assert.Equal("4," & FaultTable(4), remote.GridView_U0.Rows(0).Cells("Column5").Value)
                     Assert.True(Pump(Function() remote.Tbx_FaultContent.Text = "故障原因：" & FaultTable(13)), Diagnose(drive))
                 End Using
                 ' Closes the forms, so the next RemoteControl instance starts fresh for the
                 ' second drive.
                 CloseAll()
                 Using drive As New Drive()
                     StartAndConnect(drive)
                     Dim remote As RemoteControl = Forms.Forms.RemoteControl
                     remote.Show()
                     remote.Btn_FWD.PerformClick()
                     ' The condition never holds, so this only pumps messages for 500 ms, giving
                     ' any write a chance to reach the log.
                     Pump(Function() False, 500)
                     Assert.DoesNotContain("write 2000 1", drive.Log)
                     ' Turning remote mode on must write 2 to F004; only after that does FWD write
                     ' 1 to 2000 and the run label change.
                     remote.RemoteControlBit.IsOn = True
                     Assert.True(Pump(Function() drive.Log.Contains("write F004 2")), Diagnose(drive))
                     remote.Btn_FWD.PerformClick()
                     ' Up to 20 seconds are allowed here, because the run state arrives through
                     ' later reads.
                     Assert.True(Pump(Function() remote.Lbl_Runstate.Text = "FWD Running", 20000), Diagnose(drive))
                     Assert.Contains("write 2000 1", drive.Log)
                 End Using
                 ' The drive is gone by now, so switching remote off is expected to report a
                 ' disconnect and turn the status label red.
                 Messages.Clear()
                 Dim closed As RemoteControl = Forms.Forms.RemoteControl
                 closed.RemoteControlBit.IsOn = False
                 Assert.True(Pump(Function() Messages.Any(Function(m) m.Contains("disconnected"))))
                 Assert.Equal(Color.Red, Forms.Forms.Main.ToolLabel2.BackColor)
             End Sub)
    End Sub

    <Fact>
    Public Sub FrequencyPadWritesTheFrequencyAndRefusesAnEmptyBox()
        OnUi(Sub()
                 Using drive As New Drive()
                     StartAndConnect(drive)
                     Dim remote As RemoteControl = Forms.Forms.RemoteControl
                     remote.Show()
                     ' Waits until the refresh timer runs, so the later assert shows that opening
                     ' the pad stopped it.
                     Pump(Function() remote.Timer1.Enabled)
                     Dim pad As Form1 = Forms.Forms.Form1
                     ' Invokes the display's protected OnMouseClick through reflection; this click
                     ' opens the number pad.
                     GetType(AxisAnalogLibrary.AxiSevenSegmentAnalogX).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(remote.AxiSeg_Display, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                     Assert.True(pad.Visible)
                     Assert.False(remote.Timer1.Enabled)
                     Messages.Clear()
                     ' btn_12 is pressed with an empty entry, which must bring up the error
                     ' message and write nothing.
                     CType(pad.Controls("btn_12"), Button).PerformClick()
                     Assert.True(Pump(Function() Messages.Any(Function(m) m.Contains("输入错误"))), Diagnose(drive))
                     CType(pad.Controls("btn_3"), Button).PerformClick()
                     CType(pad.Controls("btn_0"), Button).PerformClick()
                     ' Entering 30 and pressing btn_12 writes 3000 to 9000, the value times 100,
                     ' and the display then reads back 30.
                     CType(pad.Controls("btn_12"), Button).PerformClick()
                     Assert.True(Pump(Function() drive.Log.Contains("write 9000 3000")), Diagnose(drive))
                     ' Exactly one write to 9000, which proves the earlier empty entry wrote
                     ' nothing.
                     Assert.Single(drive.Log.Where(Function(l) l.StartsWith("write 9000")))
                     Assert.True(Pump(Function() remote.AxiSeg_Display.Value = 30), Diagnose(drive))
                 End Using
                 CloseAll()
                 ' With F014 set to 1 the scale is 10, not 100: 250 in 9000 shows as 25, and
                 ' typing 30 writes 300.
                 Using drive As New Drive("--set", "F014=1", "--set", "9000=250")
                     StartAndConnect(drive)
                     Dim remote As RemoteControl = Forms.Forms.RemoteControl
                     remote.Show()
                     Assert.True(Pump(Function() remote.AxiSeg_Display.Value = 25), Diagnose(drive))
                     GetType(AxisAnalogLibrary.AxiSevenSegmentAnalogX).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(remote.AxiSeg_Display, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                     Dim pad As Form1 = Forms.Forms.Form1
                     CType(pad.Controls("btn_3"), Button).PerformClick()
                     CType(pad.Controls("btn_0"), Button).PerformClick()
                     CType(pad.Controls("btn_12"), Button).PerformClick()
                     Assert.True(Pump(Function() drive.Log.Contains("write 9000 300")), Diagnose(drive))
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub FunctionCodesShowScaledValuesAndYesWritesTheSetting()
        OnUi(Sub()
                 ' F00A holds 65531, which is -5 as a signed 16-bit value; row 10 is expected to
                 ' show it with one decimal as -0.5.
                 Using drive As New Drive("--set", "F00A=65531", "--set", "F001=7")
                     StartAndConnect(drive)
                     Dim funCode As FunCode = Forms.Forms.FunCode
                     funCode.Show()
                     Dim grid As DataGridView = funCode.DataGridView1
                     ' The F0 group has 29 rows, F00 to F1C, so row n shows register F000 plus n.
                     Assert.Equal(29, grid.Rows.Count)
                     Assert.True(Pump(Function() Convert.ToString(grid.Rows(10).Cells("Column5").Value) = "-0.5"), Diagnose(drive))
                     Assert.Equal("7", grid.Rows(1).Cells("Column5").Value)
                     ' Putting a value in Column7 and clicking Column3 must not write; only the
                     ' Column8 click below sends it.
                     grid.Rows(0).Cells("Column7").Value = "5"
                     Click(grid, funCode.Column3.Index, 0)
                     Pump(Function() False, 500)
                     Assert.DoesNotContain("write F000 5", drive.Log)
                     grid.Rows(0).Cells("Column7").Value = "5"
                     Click(grid, funCode.Column8.Index, 0)
                     Assert.True(Pump(Function() drive.Log.Contains("write F000 5")), Diagnose(drive))
                     ' The row is read back after the write, so its value shows 5 once the drive
                     ' answers.
                     Assert.True(Pump(Function() Convert.ToString(grid.Rows(0).Cells("Column5").Value) = "5"), Diagnose(drive))
                     ' The write must not leave the grid's binding suspended.
                     Assert.False(funCode.BindingContext(grid.DataSource).IsBindingSuspended)
                     funCode.cmbfuncode2.Text = "F1"
                     funCode.Button2.PerformClick()
                     ' Reading group F1 is expected to issue a six-register read at F118 among its
                     ' requests.
                     Assert.True(Pump(Function() drive.Log.Contains("read F118 6")), Diagnose(drive))
                     funCode.Close()
                     Forms.Forms.FunCode.Show()
                     ' Each showing of the form rereads the F0 group; its last block covers 24
                     ' plus 5 registers, matching the 29 rows, so two showings log "read F018 5"
                     ' twice.
                     Assert.True(Pump(Function() drive.Log.Count(Function(l) l = "read F018 5") = 2), Diagnose(drive))
                 End Using
             End Sub)
    End Sub

    <Fact>
    Public Sub ReadLoadsAnotherGroupWithItsSettings()
        OnUi(Sub()
                 ' No drive is connected here; the group's rows, names and setting cells come from
                 ' the program's own tables.
                 ChooseLanguage(False)
                 DismissMessages()
                 Dim funCode As FunCode = Forms.Forms.FunCode
                 funCode.Show()
                 funCode.cmbfuncode1.Text = "L"
                 funCode.cmbfuncode2.Text = "L3"
                 funCode.Button2.PerformClick()
                 Dim grid As DataGridView = funCode.DataGridView1
                 Assert.Equal(20, grid.Rows.Count)
                 Assert.Equal("L3.00", grid.Rows(0).Cells("Column1").Value)
                 Assert.Equal("保留", grid.Rows(8).Cells("Column2").Value)
                 ' Row 4 takes its setting from a six-item combo, and row 6 cannot be edited.
                 Assert.IsType(Of DataGridViewComboBoxCell)(grid.Rows(4).Cells("Column7"))
                 Assert.Equal(6, CType(grid.Rows(4).Cells("Column7"), DataGridViewComboBoxCell).Items.Count)
                 Assert.True(grid.Rows(6).Cells("Column7").ReadOnly)
             End Sub)
    End Sub

    <Fact>
    Public Sub ResumeStartsThePlotWithTheDriveValues()
        OnUi(Sub()
                 Using drive As New Drive("--set", "7102=1234")
                     StartAndConnect(drive)
                     Dim plot As Plot = Forms.Forms.Plot
                     plot.Show()
                     ' Picking a channel does not start the plot; the channel stays empty until
                     ' the plot is clicked.
                     plot.CmbPlot2.SelectedIndex = 3
                     Pump(Function() False, 300)
                     Assert.Equal(0, plot.AxiPlotX1.Channel(1).Count)
                     ' Invokes the plot's protected OnMouseClick through reflection; this click
                     ' resumes plotting.
                     GetType(AxiPlotLibrary.AxiPlotX).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(plot.AxiPlotX1, {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
                     Assert.True(Pump(Function() plot.AxiPlotX1.Channel(1).Count > 2, 8000), Diagnose(drive))
                     ' 1234 in 7102 is divided by 10, so the first point is 123.4.
                     Assert.Equal(123.4, plot.AxiPlotX1.Channel(1).GetY(0), 3)
                     plot.CmbCursor.SelectedIndex = 1
                     ' With cursor mode 1, two cursors are placed on the first two samples, and
                     ' the hint shows their x distance times 50 followed by "ms".
                     plot.AxiPlotX1.PlaceDataCursor(plot.AxiPlotX1.Channel(0).GetX(0))
                     plot.AxiPlotX1.PlaceDataCursor(plot.AxiPlotX1.Channel(0).GetX(1))
                     Assert.Equal((plot.AxiPlotX1.Channel(0).GetX(1) - plot.AxiPlotX1.Channel(0).GetX(0)) * 50 & "ms", plot.AxiPlotX1.DataCursorHint)
                 End Using
             End Sub)
    End Sub
End Class
