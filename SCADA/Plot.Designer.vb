<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Plot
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
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Plot))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CmbPlot4 = New System.Windows.Forms.ComboBox()
        Me.CmbPlot3 = New System.Windows.Forms.ComboBox()
        Me.CmbPlot2 = New System.Windows.Forms.ComboBox()
        Me.CmbPlot1 = New System.Windows.Forms.ComboBox()
        Me.Y_Value = New System.Windows.Forms.ComboBox()
        Me.DisplayWide = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmbXAxis = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmbCursor = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ClearData = New DevExpress.XtraEditors.SimpleButton()
        Me.LblReturn = New System.Windows.Forms.Label()
        Me.AxiPlotX1 = New AxiPlotLibrary.AxiPlotX()
        Me.GroupBox1.SuspendLayout()
        CType(Me.AxiPlotX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.CmbPlot4)
        Me.GroupBox1.Controls.Add(Me.CmbPlot3)
        Me.GroupBox1.Controls.Add(Me.CmbPlot2)
        Me.GroupBox1.Controls.Add(Me.CmbPlot1)
        Me.GroupBox1.Controls.Add(Me.Y_Value)
        Me.GroupBox1.Controls.Add(Me.DisplayWide)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.CmbXAxis)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CmbCursor)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'CmbPlot4
        '
        resources.ApplyResources(Me.CmbPlot4, "CmbPlot4")
        Me.CmbPlot4.FormattingEnabled = True
        Me.CmbPlot4.Items.AddRange(New Object() {resources.GetString("CmbPlot4.Items"), resources.GetString("CmbPlot4.Items1"), resources.GetString("CmbPlot4.Items2"), resources.GetString("CmbPlot4.Items3"), resources.GetString("CmbPlot4.Items4"), resources.GetString("CmbPlot4.Items5"), resources.GetString("CmbPlot4.Items6"), resources.GetString("CmbPlot4.Items7"), resources.GetString("CmbPlot4.Items8"), resources.GetString("CmbPlot4.Items9"), resources.GetString("CmbPlot4.Items10"), resources.GetString("CmbPlot4.Items11"), resources.GetString("CmbPlot4.Items12"), resources.GetString("CmbPlot4.Items13"), resources.GetString("CmbPlot4.Items14")})
        Me.CmbPlot4.Name = "CmbPlot4"
        '
        'CmbPlot3
        '
        resources.ApplyResources(Me.CmbPlot3, "CmbPlot3")
        Me.CmbPlot3.FormattingEnabled = True
        Me.CmbPlot3.Items.AddRange(New Object() {resources.GetString("CmbPlot3.Items"), resources.GetString("CmbPlot3.Items1"), resources.GetString("CmbPlot3.Items2"), resources.GetString("CmbPlot3.Items3"), resources.GetString("CmbPlot3.Items4"), resources.GetString("CmbPlot3.Items5"), resources.GetString("CmbPlot3.Items6"), resources.GetString("CmbPlot3.Items7"), resources.GetString("CmbPlot3.Items8"), resources.GetString("CmbPlot3.Items9"), resources.GetString("CmbPlot3.Items10"), resources.GetString("CmbPlot3.Items11"), resources.GetString("CmbPlot3.Items12"), resources.GetString("CmbPlot3.Items13"), resources.GetString("CmbPlot3.Items14")})
        Me.CmbPlot3.Name = "CmbPlot3"
        '
        'CmbPlot2
        '
        resources.ApplyResources(Me.CmbPlot2, "CmbPlot2")
        Me.CmbPlot2.FormattingEnabled = True
        Me.CmbPlot2.Items.AddRange(New Object() {resources.GetString("CmbPlot2.Items"), resources.GetString("CmbPlot2.Items1"), resources.GetString("CmbPlot2.Items2"), resources.GetString("CmbPlot2.Items3"), resources.GetString("CmbPlot2.Items4"), resources.GetString("CmbPlot2.Items5"), resources.GetString("CmbPlot2.Items6"), resources.GetString("CmbPlot2.Items7"), resources.GetString("CmbPlot2.Items8"), resources.GetString("CmbPlot2.Items9"), resources.GetString("CmbPlot2.Items10"), resources.GetString("CmbPlot2.Items11"), resources.GetString("CmbPlot2.Items12"), resources.GetString("CmbPlot2.Items13"), resources.GetString("CmbPlot2.Items14")})
        Me.CmbPlot2.Name = "CmbPlot2"
        '
        'CmbPlot1
        '
        resources.ApplyResources(Me.CmbPlot1, "CmbPlot1")
        Me.CmbPlot1.FormattingEnabled = True
        Me.CmbPlot1.Items.AddRange(New Object() {resources.GetString("CmbPlot1.Items"), resources.GetString("CmbPlot1.Items1"), resources.GetString("CmbPlot1.Items2"), resources.GetString("CmbPlot1.Items3"), resources.GetString("CmbPlot1.Items4"), resources.GetString("CmbPlot1.Items5"), resources.GetString("CmbPlot1.Items6"), resources.GetString("CmbPlot1.Items7"), resources.GetString("CmbPlot1.Items8"), resources.GetString("CmbPlot1.Items9"), resources.GetString("CmbPlot1.Items10"), resources.GetString("CmbPlot1.Items11"), resources.GetString("CmbPlot1.Items12"), resources.GetString("CmbPlot1.Items13"), resources.GetString("CmbPlot1.Items14")})
        Me.CmbPlot1.Name = "CmbPlot1"
        '
        'Y_Value
        '
        resources.ApplyResources(Me.Y_Value, "Y_Value")
        Me.Y_Value.FormattingEnabled = True
        Me.Y_Value.Name = "Y_Value"
        '
        'DisplayWide
        '
        resources.ApplyResources(Me.DisplayWide, "DisplayWide")
        Me.DisplayWide.FormattingEnabled = True
        Me.DisplayWide.Name = "DisplayWide"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'CmbXAxis
        '
        resources.ApplyResources(Me.CmbXAxis, "CmbXAxis")
        Me.CmbXAxis.FormattingEnabled = True
        Me.CmbXAxis.Items.AddRange(New Object() {resources.GetString("CmbXAxis.Items"), resources.GetString("CmbXAxis.Items1"), resources.GetString("CmbXAxis.Items2"), resources.GetString("CmbXAxis.Items3"), resources.GetString("CmbXAxis.Items4"), resources.GetString("CmbXAxis.Items5"), resources.GetString("CmbXAxis.Items6")})
        Me.CmbXAxis.Name = "CmbXAxis"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'CmbCursor
        '
        resources.ApplyResources(Me.CmbCursor, "CmbCursor")
        Me.CmbCursor.FormattingEnabled = True
        Me.CmbCursor.Name = "CmbCursor"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Timer1
        '
        Me.Timer1.Interval = 18
        '
        'ClearData
        '
        resources.ApplyResources(Me.ClearData, "ClearData")
        Me.ClearData.Appearance.Font = CType(resources.GetObject("ClearData.Appearance.Font"), System.Drawing.Font)
        Me.ClearData.Appearance.GradientMode = CType(resources.GetObject("ClearData.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.ClearData.Appearance.Image = CType(resources.GetObject("ClearData.Appearance.Image"), System.Drawing.Image)
        Me.ClearData.Appearance.Options.UseFont = True
        Me.ClearData.Name = "ClearData"
        '
        'LblReturn
        '
        resources.ApplyResources(Me.LblReturn, "LblReturn")
        Me.LblReturn.Image = My.Resources.Resources.Return1
        Me.LblReturn.Name = "LblReturn"
        '
        'AxiPlotX1
        '
        resources.ApplyResources(Me.AxiPlotX1, "AxiPlotX1")
        Me.AxiPlotX1.Name = "AxiPlotX1"
        Me.AxiPlotX1.OcxState = CType(resources.GetObject("AxiPlotX1.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'Plot
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.ClearData)
        Me.Controls.Add(Me.LblReturn)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.AxiPlotX1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Plot"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.AxiPlotX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmbXAxis As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbCursor As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AxiPlotX1 As AxiPlotLibrary.AxiPlotX
    Friend WithEvents LblReturn As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DisplayWide As System.Windows.Forms.ComboBox
    Friend WithEvents Y_Value As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ClearData As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents CmbPlot4 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbPlot3 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbPlot2 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbPlot1 As System.Windows.Forms.ComboBox
End Class
