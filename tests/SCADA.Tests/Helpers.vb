Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading

''' <summary>
''' Runs the SCADA forms on one UI thread, as the program does, and starts the drive stand-in on a pty.
''' </summary>
Public Module Helpers
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    ''' <summary>Runs a test body on the UI thread, where the forms' default instances live.</summary>
    Public Sub OnUi(ByVal body As Action)
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          For Each a As Action In work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub) With {.IsBackground = True}
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         CloseAll()
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Disposes the screens' default instances, so that no form of one test takes the next one's replies.</summary>
    Public Sub CloseAll()
        Global.SCADA.My.MyProject.Forms.Form1 = Nothing
        Global.SCADA.My.MyProject.Forms.RemoteControl = Nothing
        Global.SCADA.My.MyProject.Forms.FunCode = Nothing
        Global.SCADA.My.MyProject.Forms.Plot = Nothing
        Global.SCADA.My.MyProject.Forms.ConnectSet = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>Lets the forms work until the condition holds or the time runs out.</summary>
    Public Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While clock.ElapsedMilliseconds < milliseconds
        Return condition()
    End Function

    ''' <summary>Closes every message box that opens from now on and keeps its text.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private dismisser As Windows.Forms.Timer

    Public Sub DismissMessages()
        If dismisser IsNot Nothing Then Return
        dismisser = New Windows.Forms.Timer With {.Interval = 50}
        AddHandler dismisser.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If f.GetType().Name.Contains("MessageBox") Then
                                               Dim fields = f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String))
                                               Messages.Add(String.Join(" ", fields.Select(Function(x) CStr(x.GetValue(f)))) & " " & f.Text)
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
        dismisser.Start()
    End Sub

    Private ReadOnly Property Root As String
        Get
            Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
            While Not Directory.Exists(Path.Combine(dir, "stubs"))
                dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
            End While
            Return dir
        End Get
    End Property

    ''' <summary>The drive stand-in on a pty linked under /dev, with its log.</summary>
    Public Class Drive
        Implements IDisposable
        Private ReadOnly process As Process
        Public ReadOnly Port As String
        Public ReadOnly LogFile As String = Path.GetTempFileName()

        Private Shared number As Integer = 90

        Public Sub New(ParamArray options() As String)
            number += 1
            Port = "/dev/ttyUSB" & number
            File.Delete(Port)
            Dim info As New ProcessStartInfo(Path.Combine(Root, "stubs/CM530Drive/drive.sh"), Port & " --log " & LogFile & " " & String.Join(" ", options)) With {.UseShellExecute = False}
            process = Diagnostics.Process.Start(info)
            Dim clock As Stopwatch = Stopwatch.StartNew()
            While Not File.Exists(Port) AndAlso clock.ElapsedMilliseconds < 5000
                Thread.Sleep(50)
            End While
            Thread.Sleep(300)
        End Sub

        ''' <summary>The frames the drive answered, a line each ("read F000 1", "write 9000 3000").</summary>
        Public ReadOnly Property Log As String()
            Get
                Return File.ReadAllLines(LogFile)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            If SerialPort1.IsOpen Then SerialPort1.Close()
            ConnectBit = False
            If Not process.HasExited Then process.Kill()
            process.WaitForExit()
            ' socat, killed, leaves its link behind, and the port list would show it.
            File.Delete(Port)
        End Sub
    End Class

    ''' <summary>Chooses the language on LanguageSelect, as the program starts.</summary>
    Public Sub ChooseLanguage(ByVal english As Boolean)
        Dim start As LanguageSelect = Global.SCADA.My.MyProject.Forms.LanguageSelect
        start.Show()
        If english Then start.Btn_en.PerformClick() Else start.Btn_zh.PerformClick()
    End Sub

    ''' <summary>Chooses the language on LanguageSelect, then connects through ConnectSet as a user does.</summary>
    Public Sub StartAndConnect(ByVal drive As Drive, Optional ByVal english As Boolean = True, Optional ByVal address As String = "1")
        DismissMessages()
        ChooseLanguage(english)
        Dim connect As ConnectSet = Global.SCADA.My.MyProject.Forms.ConnectSet
        connect.Show()
        connect.cboCommPorts.Text = drive.Port
        connect.CobComAdress.Text = address
        connect.BtnConnect.PerformClick()
        Pump(Function() ConnectBit, 3000)
        Pump(Function() connect.IsDisposed OrElse connect.BtnConnect.Enabled, 3000)
    End Sub
End Module
