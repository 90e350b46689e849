<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.BtnConnectSet = New System.Windows.Forms.Button()
        Me.BtnRemoteControl = New System.Windows.Forms.Button()
        Me.BtnFunCode = New System.Windows.Forms.Button()
        Me.BtnPlot = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnConnectSet
        '
        Me.BtnConnectSet.Image = My.Resources.Resources.ConnSet5
        resources.ApplyResources(Me.BtnConnectSet, "BtnConnectSet")
        Me.BtnConnectSet.Name = "BtnConnectSet"
        Me.BtnConnectSet.UseVisualStyleBackColor = True
        '
        'BtnRemoteControl
        '
        Me.BtnRemoteControl.Image = My.Resources.Resources.RT
        resources.ApplyResources(Me.BtnRemoteControl, "BtnRemoteControl")
        Me.BtnRemoteControl.Name = "BtnRemoteControl"
        Me.BtnRemoteControl.UseVisualStyleBackColor = True
        '
        'BtnFunCode
        '
        Me.BtnFunCode.Image = My.Resources.Resources.FunctionCode
        resources.ApplyResources(Me.BtnFunCode, "BtnFunCode")
        Me.BtnFunCode.Name = "BtnFunCode"
        Me.BtnFunCode.UseVisualStyleBackColor = True
        '
        'BtnPlot
        '
        Me.BtnPlot.Image = My.Resources.Resources.Plot5
        resources.ApplyResources(Me.BtnPlot, "BtnPlot")
        Me.BtnPlot.Name = "BtnPlot"
        Me.BtnPlot.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.Image = My.Resources.Resources.Exit3
        resources.ApplyResources(Me.BtnExit, "BtnExit")
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolLabel1, Me.ToolLabel2})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolLabel1
        '
        Me.ToolLabel1.Name = "ToolLabel1"
        resources.ApplyResources(Me.ToolLabel1, "ToolLabel1")
        '
        'ToolLabel2
        '
        Me.ToolLabel2.BackColor = System.Drawing.Color.Red
        Me.ToolLabel2.Name = "ToolLabel2"
        resources.ApplyResources(Me.ToolLabel2, "ToolLabel2")
        '
        'Main
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.BtnConnectSet)
        Me.Controls.Add(Me.BtnRemoteControl)
        Me.Controls.Add(Me.BtnFunCode)
        Me.Controls.Add(Me.BtnPlot)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnConnectSet As System.Windows.Forms.Button
    Friend WithEvents BtnRemoteControl As System.Windows.Forms.Button
    Friend WithEvents BtnFunCode As System.Windows.Forms.Button
    Friend WithEvents BtnPlot As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolLabel2 As System.Windows.Forms.ToolStripStatusLabel
End Class
