Imports System.Globalization

Public Class Main

    Private Sub BtnConnectSet_Click(sender As System.Object, e As System.EventArgs) Handles BtnConnectSet.Click
        ConnectSet.Show()
    End Sub

    Private Sub BtnRemoteControl_Click(sender As System.Object, e As System.EventArgs) Handles BtnRemoteControl.Click
        RemoteControl.Show()
    End Sub

    Private Sub BtnFunCode_Click(sender As System.Object, e As System.EventArgs) Handles BtnFunCode.Click
        ' Showing the default FunCode instance runs its Load handler, which fills the grid from
        ' table F0 and sends the first read only if the serial port is already open; otherwise it
        ' just reports a disconnection.
        FunCode.Show()
    End Sub

    Private Sub BtnPlot_Click(sender As System.Object, e As System.EventArgs) Handles BtnPlot.Click
        Plot.Show()
    End Sub

    Private Sub BtnExit_Click(sender As System.Object, e As System.EventArgs) Handles BtnExit.Click
        ' Application.Exit closes every open form, including those shown by the buttons above.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The UI culture is set before InitializeComponent so that ApplyResources loads the Chinese or
    ''' English resources.
    ''' </summary>
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(SoftLanguage)
        InitializeComponent()
    End Sub
End Class
