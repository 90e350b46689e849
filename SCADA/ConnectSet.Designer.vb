<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectSet
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它  。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConnectSet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.BtnDisConnect = New System.Windows.Forms.Button
        Me.BtnConnect = New System.Windows.Forms.Button
        Me.CobComAdress = New System.Windows.Forms.ComboBox
        Me.CobComFormat = New System.Windows.Forms.ComboBox
        Me.CobDataformat = New System.Windows.Forms.ComboBox
        Me.cboCommBaud = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboCommPorts = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LblReturn = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnDisConnect)
        Me.GroupBox1.Controls.Add(Me.BtnConnect)
        Me.GroupBox1.Controls.Add(Me.CobComAdress)
        Me.GroupBox1.Controls.Add(Me.CobComFormat)
        Me.GroupBox1.Controls.Add(Me.CobDataformat)
        Me.GroupBox1.Controls.Add(Me.cboCommBaud)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cboCommPorts)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'BtnDisConnect
        '
        resources.ApplyResources(Me.BtnDisConnect, "BtnDisConnect")
        Me.BtnDisConnect.Name = "BtnDisConnect"
        Me.BtnDisConnect.UseVisualStyleBackColor = True
        '
        'BtnConnect
        '
        resources.ApplyResources(Me.BtnConnect, "BtnConnect")
        Me.BtnConnect.Name = "BtnConnect"
        Me.BtnConnect.UseVisualStyleBackColor = True
        '
        'CobComAdress
        '
        Me.CobComAdress.FormattingEnabled = True
        resources.ApplyResources(Me.CobComAdress, "CobComAdress")
        Me.CobComAdress.Name = "CobComAdress"
        '
        'CobComFormat
        '
        Me.CobComFormat.FormattingEnabled = True
        resources.ApplyResources(Me.CobComFormat, "CobComFormat")
        Me.CobComFormat.Name = "CobComFormat"
        '
        'CobDataformat
        '
        Me.CobDataformat.FormattingEnabled = True
        resources.ApplyResources(Me.CobDataformat, "CobDataformat")
        Me.CobDataformat.Name = "CobDataformat"
        '
        'cboCommBaud
        '
        Me.cboCommBaud.FormattingEnabled = True
        resources.ApplyResources(Me.cboCommBaud, "cboCommBaud")
        Me.cboCommBaud.Name = "cboCommBaud"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cboCommPorts
        '
        Me.cboCommPorts.FormattingEnabled = True
        resources.ApplyResources(Me.cboCommPorts, "cboCommPorts")
        Me.cboCommPorts.Name = "cboCommPorts"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'LblReturn
        '
        Me.LblReturn.Image = My.Resources.Resources.Return1
        resources.ApplyResources(Me.LblReturn, "LblReturn")
        Me.LblReturn.Name = "LblReturn"
        '
        'ConnectSet
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.LblReturn)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConnectSet"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnDisConnect As System.Windows.Forms.Button
    Friend WithEvents BtnConnect As System.Windows.Forms.Button
    Friend WithEvents CobComAdress As System.Windows.Forms.ComboBox
    Friend WithEvents CobComFormat As System.Windows.Forms.ComboBox
    Friend WithEvents CobDataformat As System.Windows.Forms.ComboBox
    Friend WithEvents cboCommBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboCommPorts As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblReturn As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
