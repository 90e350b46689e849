<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoteControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemoteControl))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GridView_U0 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Tbx_FaultContent = New System.Windows.Forms.TextBox()
        Me.TxtFaultCode = New System.Windows.Forms.TextBox()
        Me.AxiLedRoundX1 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.LblReturn = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RemoteControlBit = New DevExpress.XtraEditors.ToggleSwitch()
        Me.Lbl_Runstate = New System.Windows.Forms.Label()
        Me.AxiSeg_Display = New AxisAnalogLibrary.AxiSevenSegmentAnalogX()
        Me.Btn_REV = New System.Windows.Forms.Button()
        Me.Btn_Reset = New System.Windows.Forms.Button()
        Me.Btn_FWD = New System.Windows.Forms.Button()
        Me.Btn_Stop = New System.Windows.Forms.Button()
        Me.Lbl_Unit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Cmb_Monitor3 = New System.Windows.Forms.ComboBox()
        Me.Cmb_Monitor2 = New System.Windows.Forms.ComboBox()
        Me.AxiSeg_Display3 = New AxisAnalogLibrary.AxiSevenSegmentAnalogX()
        Me.AxiSeg_Display2 = New AxisAnalogLibrary.AxiSevenSegmentAnalogX()
        Me.AxiSeg_Display1 = New AxisAnalogLibrary.AxiSevenSegmentAnalogX()
        Me.Cmb_Monitor1 = New System.Windows.Forms.ComboBox()
        Me.AxiLedDI1 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDI2 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDI3 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDI4 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDI5 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDI6 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDI7 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDO1 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDO2 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.AxiLedDO3 = New AxisDigitalLibrary.AxiLedRoundX()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Lbl_unit3 = New System.Windows.Forms.Label()
        Me.Lbl_unit2 = New System.Windows.Forms.Label()
        Me.Lbl_unit1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox5.SuspendLayout()
        CType(Me.GridView_U0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedRoundX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.RemoteControlBit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiSeg_Display, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.AxiSeg_Display3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiSeg_Display2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiSeg_Display1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDI1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDI2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDI3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDI4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDI5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDI6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDI7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDO1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxiLedDO3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.GridView_U0)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.Tbx_FaultContent)
        Me.GroupBox5.Controls.Add(Me.TxtFaultCode)
        Me.GroupBox5.Controls.Add(Me.AxiLedRoundX1)
        Me.GroupBox5.Controls.Add(Me.Label46)
        Me.GroupBox5.Controls.Add(Me.Label47)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'GridView_U0
        '
        resources.ApplyResources(Me.GridView_U0, "GridView_U0")
        Me.GridView_U0.AllowUserToAddRows = False
        Me.GridView_U0.AllowUserToDeleteRows = False
        Me.GridView_U0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridView_U0.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column13, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        Me.GridView_U0.Name = "GridView_U0"
        Me.GridView_U0.RowTemplate.Height = 23
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "地址"
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "名称"
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "默认值"
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "范围"
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column13
        '
        Me.Column13.DataPropertyName = "单位"
        resources.ApplyResources(Me.Column13, "Column13")
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "编辑"
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column7
        '
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column8
        '
        resources.ApplyResources(Me.Column8, "Column8")
        Me.Column8.Name = "Column8"
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column8.Text = "修改"
        Me.Column8.UseColumnTextForButtonValue = True
        '
        'Column9
        '
        Me.Column9.DataPropertyName = "最大值"
        resources.ApplyResources(Me.Column9, "Column9")
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column10
        '
        Me.Column10.DataPropertyName = "最小值"
        resources.ApplyResources(Me.Column10, "Column10")
        Me.Column10.Name = "Column10"
        Me.Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column11
        '
        Me.Column11.DataPropertyName = "小数点"
        resources.ApplyResources(Me.Column11, "Column11")
        Me.Column11.Name = "Column11"
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column12
        '
        Me.Column12.DataPropertyName = "修改"
        resources.ApplyResources(Me.Column12, "Column12")
        Me.Column12.Name = "Column12"
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Tbx_FaultContent
        '
        resources.ApplyResources(Me.Tbx_FaultContent, "Tbx_FaultContent")
        Me.Tbx_FaultContent.ForeColor = System.Drawing.Color.Red
        Me.Tbx_FaultContent.Name = "Tbx_FaultContent"
        '
        'TxtFaultCode
        '
        resources.ApplyResources(Me.TxtFaultCode, "TxtFaultCode")
        Me.TxtFaultCode.Name = "TxtFaultCode"
        '
        'AxiLedRoundX1
        '
        resources.ApplyResources(Me.AxiLedRoundX1, "AxiLedRoundX1")
        Me.AxiLedRoundX1.Name = "AxiLedRoundX1"
        Me.AxiLedRoundX1.OcxState = CType(resources.GetObject("AxiLedRoundX1.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'LblReturn
        '
        resources.ApplyResources(Me.LblReturn, "LblReturn")
        Me.LblReturn.Image = My.Resources.Resources.Return1
        Me.LblReturn.Name = "LblReturn"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.Silver
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.RemoteControlBit)
        Me.Panel3.Controls.Add(Me.Lbl_Runstate)
        Me.Panel3.Controls.Add(Me.AxiSeg_Display)
        Me.Panel3.Controls.Add(Me.Btn_REV)
        Me.Panel3.Controls.Add(Me.Btn_Reset)
        Me.Panel3.Controls.Add(Me.Btn_FWD)
        Me.Panel3.Controls.Add(Me.Btn_Stop)
        Me.Panel3.Controls.Add(Me.Lbl_Unit)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Name = "Panel3"
        '
        'RemoteControlBit
        '
        resources.ApplyResources(Me.RemoteControlBit, "RemoteControlBit")
        Me.RemoteControlBit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RemoteControlBit.Name = "RemoteControlBit"
        Me.RemoteControlBit.Properties.AccessibleDescription = resources.GetString("RemoteControlBit.Properties.AccessibleDescription")
        Me.RemoteControlBit.Properties.AccessibleName = resources.GetString("RemoteControlBit.Properties.AccessibleName")
        Me.RemoteControlBit.Properties.Appearance.BackColor = CType(resources.GetObject("RemoteControlBit.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.RemoteControlBit.Properties.Appearance.Font = CType(resources.GetObject("RemoteControlBit.Properties.Appearance.Font"), System.Drawing.Font)
        Me.RemoteControlBit.Properties.Appearance.ForeColor = CType(resources.GetObject("RemoteControlBit.Properties.Appearance.ForeColor"), System.Drawing.Color)
        Me.RemoteControlBit.Properties.Appearance.GradientMode = CType(resources.GetObject("RemoteControlBit.Properties.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.RemoteControlBit.Properties.Appearance.Image = CType(resources.GetObject("RemoteControlBit.Properties.Appearance.Image"), System.Drawing.Image)
        Me.RemoteControlBit.Properties.Appearance.Options.UseBackColor = True
        Me.RemoteControlBit.Properties.Appearance.Options.UseFont = True
        Me.RemoteControlBit.Properties.Appearance.Options.UseForeColor = True
        Me.RemoteControlBit.Properties.AutoHeight = CType(resources.GetObject("RemoteControlBit.Properties.AutoHeight"), Boolean)
        Me.RemoteControlBit.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.RemoteControlBit.Properties.GlyphAlignment = CType(resources.GetObject("RemoteControlBit.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.RemoteControlBit.Properties.OffText = resources.GetString("RemoteControlBit.Properties.OffText")
        Me.RemoteControlBit.Properties.OnText = resources.GetString("RemoteControlBit.Properties.OnText")
        '
        'Lbl_Runstate
        '
        resources.ApplyResources(Me.Lbl_Runstate, "Lbl_Runstate")
        Me.Lbl_Runstate.BackColor = System.Drawing.Color.Yellow
        Me.Lbl_Runstate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lbl_Runstate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Lbl_Runstate.Name = "Lbl_Runstate"
        '
        'AxiSeg_Display
        '
        resources.ApplyResources(Me.AxiSeg_Display, "AxiSeg_Display")
        Me.AxiSeg_Display.Name = "AxiSeg_Display"
        Me.AxiSeg_Display.OcxState = CType(resources.GetObject("AxiSeg_Display.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'Btn_REV
        '
        resources.ApplyResources(Me.Btn_REV, "Btn_REV")
        Me.Btn_REV.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_REV.Name = "Btn_REV"
        Me.Btn_REV.UseVisualStyleBackColor = False
        '
        'Btn_Reset
        '
        resources.ApplyResources(Me.Btn_Reset, "Btn_Reset")
        Me.Btn_Reset.BackColor = System.Drawing.Color.Gray
        Me.Btn_Reset.Name = "Btn_Reset"
        Me.Btn_Reset.UseVisualStyleBackColor = False
        '
        'Btn_FWD
        '
        resources.ApplyResources(Me.Btn_FWD, "Btn_FWD")
        Me.Btn_FWD.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Btn_FWD.Name = "Btn_FWD"
        Me.Btn_FWD.UseVisualStyleBackColor = False
        '
        'Btn_Stop
        '
        resources.ApplyResources(Me.Btn_Stop, "Btn_Stop")
        Me.Btn_Stop.BackColor = System.Drawing.Color.Red
        Me.Btn_Stop.Name = "Btn_Stop"
        Me.Btn_Stop.UseVisualStyleBackColor = False
        '
        'Lbl_Unit
        '
        resources.ApplyResources(Me.Lbl_Unit, "Lbl_Unit")
        Me.Lbl_Unit.Name = "Lbl_Unit"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Cmb_Monitor3)
        Me.GroupBox2.Controls.Add(Me.Cmb_Monitor2)
        Me.GroupBox2.Controls.Add(Me.AxiSeg_Display3)
        Me.GroupBox2.Controls.Add(Me.AxiSeg_Display2)
        Me.GroupBox2.Controls.Add(Me.AxiSeg_Display1)
        Me.GroupBox2.Controls.Add(Me.Cmb_Monitor1)
        Me.GroupBox2.Controls.Add(Me.AxiLedDI1)
        Me.GroupBox2.Controls.Add(Me.AxiLedDI2)
        Me.GroupBox2.Controls.Add(Me.AxiLedDI3)
        Me.GroupBox2.Controls.Add(Me.AxiLedDI4)
        Me.GroupBox2.Controls.Add(Me.AxiLedDI5)
        Me.GroupBox2.Controls.Add(Me.AxiLedDI6)
        Me.GroupBox2.Controls.Add(Me.AxiLedDI7)
        Me.GroupBox2.Controls.Add(Me.AxiLedDO1)
        Me.GroupBox2.Controls.Add(Me.AxiLedDO2)
        Me.GroupBox2.Controls.Add(Me.AxiLedDO3)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Lbl_unit3)
        Me.GroupBox2.Controls.Add(Me.Lbl_unit2)
        Me.GroupBox2.Controls.Add(Me.Lbl_unit1)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Cmb_Monitor3
        '
        resources.ApplyResources(Me.Cmb_Monitor3, "Cmb_Monitor3")
        Me.Cmb_Monitor3.FormattingEnabled = True
        Me.Cmb_Monitor3.Items.AddRange(New Object() {resources.GetString("Cmb_Monitor3.Items"), resources.GetString("Cmb_Monitor3.Items1"), resources.GetString("Cmb_Monitor3.Items2"), resources.GetString("Cmb_Monitor3.Items3"), resources.GetString("Cmb_Monitor3.Items4"), resources.GetString("Cmb_Monitor3.Items5"), resources.GetString("Cmb_Monitor3.Items6"), resources.GetString("Cmb_Monitor3.Items7"), resources.GetString("Cmb_Monitor3.Items8"), resources.GetString("Cmb_Monitor3.Items9"), resources.GetString("Cmb_Monitor3.Items10"), resources.GetString("Cmb_Monitor3.Items11"), resources.GetString("Cmb_Monitor3.Items12"), resources.GetString("Cmb_Monitor3.Items13")})
        Me.Cmb_Monitor3.Name = "Cmb_Monitor3"
        '
        'Cmb_Monitor2
        '
        resources.ApplyResources(Me.Cmb_Monitor2, "Cmb_Monitor2")
        Me.Cmb_Monitor2.FormattingEnabled = True
        Me.Cmb_Monitor2.Items.AddRange(New Object() {resources.GetString("Cmb_Monitor2.Items"), resources.GetString("Cmb_Monitor2.Items1"), resources.GetString("Cmb_Monitor2.Items2"), resources.GetString("Cmb_Monitor2.Items3"), resources.GetString("Cmb_Monitor2.Items4"), resources.GetString("Cmb_Monitor2.Items5"), resources.GetString("Cmb_Monitor2.Items6"), resources.GetString("Cmb_Monitor2.Items7"), resources.GetString("Cmb_Monitor2.Items8"), resources.GetString("Cmb_Monitor2.Items9"), resources.GetString("Cmb_Monitor2.Items10"), resources.GetString("Cmb_Monitor2.Items11"), resources.GetString("Cmb_Monitor2.Items12"), resources.GetString("Cmb_Monitor2.Items13")})
        Me.Cmb_Monitor2.Name = "Cmb_Monitor2"
        '
        'AxiSeg_Display3
        '
        resources.ApplyResources(Me.AxiSeg_Display3, "AxiSeg_Display3")
        Me.AxiSeg_Display3.Name = "AxiSeg_Display3"
        Me.AxiSeg_Display3.OcxState = CType(resources.GetObject("AxiSeg_Display3.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiSeg_Display2
        '
        resources.ApplyResources(Me.AxiSeg_Display2, "AxiSeg_Display2")
        Me.AxiSeg_Display2.Name = "AxiSeg_Display2"
        Me.AxiSeg_Display2.OcxState = CType(resources.GetObject("AxiSeg_Display2.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiSeg_Display1
        '
        resources.ApplyResources(Me.AxiSeg_Display1, "AxiSeg_Display1")
        Me.AxiSeg_Display1.Name = "AxiSeg_Display1"
        Me.AxiSeg_Display1.OcxState = CType(resources.GetObject("AxiSeg_Display1.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'Cmb_Monitor1
        '
        resources.ApplyResources(Me.Cmb_Monitor1, "Cmb_Monitor1")
        Me.Cmb_Monitor1.FormattingEnabled = True
        Me.Cmb_Monitor1.Items.AddRange(New Object() {resources.GetString("Cmb_Monitor1.Items"), resources.GetString("Cmb_Monitor1.Items1"), resources.GetString("Cmb_Monitor1.Items2"), resources.GetString("Cmb_Monitor1.Items3"), resources.GetString("Cmb_Monitor1.Items4"), resources.GetString("Cmb_Monitor1.Items5"), resources.GetString("Cmb_Monitor1.Items6"), resources.GetString("Cmb_Monitor1.Items7"), resources.GetString("Cmb_Monitor1.Items8"), resources.GetString("Cmb_Monitor1.Items9"), resources.GetString("Cmb_Monitor1.Items10"), resources.GetString("Cmb_Monitor1.Items11"), resources.GetString("Cmb_Monitor1.Items12"), resources.GetString("Cmb_Monitor1.Items13")})
        Me.Cmb_Monitor1.Name = "Cmb_Monitor1"
        '
        'AxiLedDI1
        '
        resources.ApplyResources(Me.AxiLedDI1, "AxiLedDI1")
        Me.AxiLedDI1.Name = "AxiLedDI1"
        Me.AxiLedDI1.OcxState = CType(resources.GetObject("AxiLedDI1.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDI2
        '
        resources.ApplyResources(Me.AxiLedDI2, "AxiLedDI2")
        Me.AxiLedDI2.Name = "AxiLedDI2"
        Me.AxiLedDI2.OcxState = CType(resources.GetObject("AxiLedDI2.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDI3
        '
        resources.ApplyResources(Me.AxiLedDI3, "AxiLedDI3")
        Me.AxiLedDI3.Name = "AxiLedDI3"
        Me.AxiLedDI3.OcxState = CType(resources.GetObject("AxiLedDI3.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDI4
        '
        resources.ApplyResources(Me.AxiLedDI4, "AxiLedDI4")
        Me.AxiLedDI4.Name = "AxiLedDI4"
        Me.AxiLedDI4.OcxState = CType(resources.GetObject("AxiLedDI4.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDI5
        '
        resources.ApplyResources(Me.AxiLedDI5, "AxiLedDI5")
        Me.AxiLedDI5.Name = "AxiLedDI5"
        Me.AxiLedDI5.OcxState = CType(resources.GetObject("AxiLedDI5.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDI6
        '
        resources.ApplyResources(Me.AxiLedDI6, "AxiLedDI6")
        Me.AxiLedDI6.Name = "AxiLedDI6"
        Me.AxiLedDI6.OcxState = CType(resources.GetObject("AxiLedDI6.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDI7
        '
        resources.ApplyResources(Me.AxiLedDI7, "AxiLedDI7")
        Me.AxiLedDI7.Name = "AxiLedDI7"
        Me.AxiLedDI7.OcxState = CType(resources.GetObject("AxiLedDI7.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDO1
        '
        resources.ApplyResources(Me.AxiLedDO1, "AxiLedDO1")
        Me.AxiLedDO1.Name = "AxiLedDO1"
        Me.AxiLedDO1.OcxState = CType(resources.GetObject("AxiLedDO1.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDO2
        '
        resources.ApplyResources(Me.AxiLedDO2, "AxiLedDO2")
        Me.AxiLedDO2.Name = "AxiLedDO2"
        Me.AxiLedDO2.OcxState = CType(resources.GetObject("AxiLedDO2.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'AxiLedDO3
        '
        resources.ApplyResources(Me.AxiLedDO3, "AxiLedDO3")
        Me.AxiLedDO3.Name = "AxiLedDO3"
        Me.AxiLedDO3.OcxState = CType(resources.GetObject("AxiLedDO3.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Lbl_unit3
        '
        resources.ApplyResources(Me.Lbl_unit3, "Lbl_unit3")
        Me.Lbl_unit3.Name = "Lbl_unit3"
        '
        'Lbl_unit2
        '
        resources.ApplyResources(Me.Lbl_unit2, "Lbl_unit2")
        Me.Lbl_unit2.Name = "Lbl_unit2"
        '
        'Lbl_unit1
        '
        resources.ApplyResources(Me.Lbl_unit1, "Lbl_unit1")
        Me.Lbl_unit1.Name = "Lbl_unit1"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'RemoteControl
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.LblReturn)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "RemoteControl"
        Me.TopMost = True
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.GridView_U0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedRoundX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.RemoteControlBit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiSeg_Display, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.AxiSeg_Display3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiSeg_Display2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiSeg_Display1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDI2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDI3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDI4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDI5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDI6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDI7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDO1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxiLedDO3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents AxiLedRoundX1 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TxtFaultCode As System.Windows.Forms.TextBox
    Friend WithEvents LblReturn As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Tbx_FaultContent As System.Windows.Forms.TextBox
    Friend WithEvents GridView_U0 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents AxiSeg_Display As AxisAnalogLibrary.AxiSevenSegmentAnalogX
    Friend WithEvents Btn_REV As System.Windows.Forms.Button
    Friend WithEvents Btn_Reset As System.Windows.Forms.Button
    Friend WithEvents Btn_FWD As System.Windows.Forms.Button
    Friend WithEvents Btn_Stop As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Cmb_Monitor3 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_Monitor2 As System.Windows.Forms.ComboBox
    Friend WithEvents Cmb_Monitor1 As System.Windows.Forms.ComboBox
    Friend WithEvents AxiLedDI1 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDI2 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDI3 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDI4 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDI5 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDI6 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDI7 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDO1 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDO2 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents AxiLedDO3 As AxisDigitalLibrary.AxiLedRoundX
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Runstate As System.Windows.Forms.Label
    Friend WithEvents Lbl_Unit As System.Windows.Forms.Label
    Friend WithEvents Lbl_unit3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_unit2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_unit1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RemoteControlBit As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents AxiSeg_Display1 As AxisAnalogLibrary.AxiSevenSegmentAnalogX
    Friend WithEvents AxiSeg_Display3 As AxisAnalogLibrary.AxiSevenSegmentAnalogX
    Friend WithEvents AxiSeg_Display2 As AxisAnalogLibrary.AxiSevenSegmentAnalogX
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
