<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FunCode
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FunCode))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.Color4 = New DevExpress.XtraEditors.TextEdit
        Me.Color3 = New DevExpress.XtraEditors.TextEdit
        Me.Color2 = New DevExpress.XtraEditors.TextEdit
        Me.Color1 = New DevExpress.XtraEditors.TextEdit
        Me.cmbfuncode2 = New DevExpress.XtraEditors.ComboBoxEdit
        Me.cmbfuncode1 = New DevExpress.XtraEditors.ComboBoxEdit
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.LblReturn = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewButtonColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FunCodeTime = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4.SuspendLayout()
        CType(Me.Color4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Color3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Color2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Color1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbfuncode2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbfuncode1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LabelControl4)
        Me.GroupBox4.Controls.Add(Me.LabelControl3)
        Me.GroupBox4.Controls.Add(Me.LabelControl2)
        Me.GroupBox4.Controls.Add(Me.LabelControl1)
        Me.GroupBox4.Controls.Add(Me.Color4)
        Me.GroupBox4.Controls.Add(Me.Color3)
        Me.GroupBox4.Controls.Add(Me.Color2)
        Me.GroupBox4.Controls.Add(Me.Color1)
        Me.GroupBox4.Controls.Add(Me.cmbfuncode2)
        Me.GroupBox4.Controls.Add(Me.cmbfuncode1)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Controls.Add(Me.LblReturn)
        Me.GroupBox4.Controls.Add(Me.DataGridView1)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'LabelControl4
        '
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'Color4
        '
        resources.ApplyResources(Me.Color4, "Color4")
        Me.Color4.Name = "Color4"
        Me.Color4.Properties.Appearance.BackColor = CType(resources.GetObject("Color4.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.Color4.Properties.Appearance.Options.UseBackColor = True
        Me.Color4.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        '
        'Color3
        '
        resources.ApplyResources(Me.Color3, "Color3")
        Me.Color3.Name = "Color3"
        Me.Color3.Properties.Appearance.BackColor = CType(resources.GetObject("Color3.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.Color3.Properties.Appearance.Options.UseBackColor = True
        Me.Color3.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        '
        'Color2
        '
        resources.ApplyResources(Me.Color2, "Color2")
        Me.Color2.Name = "Color2"
        Me.Color2.Properties.Appearance.BackColor = CType(resources.GetObject("Color2.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.Color2.Properties.Appearance.Options.UseBackColor = True
        Me.Color2.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        '
        'Color1
        '
        resources.ApplyResources(Me.Color1, "Color1")
        Me.Color1.Name = "Color1"
        Me.Color1.Properties.Appearance.BackColor = CType(resources.GetObject("Color1.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.Color1.Properties.Appearance.Options.UseBackColor = True
        Me.Color1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        '
        'cmbfuncode2
        '
        resources.ApplyResources(Me.cmbfuncode2, "cmbfuncode2")
        Me.cmbfuncode2.Name = "cmbfuncode2"
        Me.cmbfuncode2.Properties.Appearance.Font = CType(resources.GetObject("cmbfuncode2.Properties.Appearance.Font"), System.Drawing.Font)
        Me.cmbfuncode2.Properties.Appearance.Options.UseFont = True
        Me.cmbfuncode2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbfuncode2.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbfuncode2.Properties.Items.AddRange(New Object() {resources.GetString("cmbfuncode2.Properties.Items"), resources.GetString("cmbfuncode2.Properties.Items1"), resources.GetString("cmbfuncode2.Properties.Items2"), resources.GetString("cmbfuncode2.Properties.Items3"), resources.GetString("cmbfuncode2.Properties.Items4"), resources.GetString("cmbfuncode2.Properties.Items5"), resources.GetString("cmbfuncode2.Properties.Items6"), resources.GetString("cmbfuncode2.Properties.Items7"), resources.GetString("cmbfuncode2.Properties.Items8"), resources.GetString("cmbfuncode2.Properties.Items9"), resources.GetString("cmbfuncode2.Properties.Items10"), resources.GetString("cmbfuncode2.Properties.Items11"), resources.GetString("cmbfuncode2.Properties.Items12"), resources.GetString("cmbfuncode2.Properties.Items13"), resources.GetString("cmbfuncode2.Properties.Items14")})
        '
        'cmbfuncode1
        '
        resources.ApplyResources(Me.cmbfuncode1, "cmbfuncode1")
        Me.cmbfuncode1.Name = "cmbfuncode1"
        Me.cmbfuncode1.Properties.Appearance.Font = CType(resources.GetObject("cmbfuncode1.Properties.Appearance.Font"), System.Drawing.Font)
        Me.cmbfuncode1.Properties.Appearance.Options.UseFont = True
        Me.cmbfuncode1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbfuncode1.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbfuncode1.Properties.Items.AddRange(New Object() {resources.GetString("cmbfuncode1.Properties.Items"), resources.GetString("cmbfuncode1.Properties.Items1"), resources.GetString("cmbfuncode1.Properties.Items2"), resources.GetString("cmbfuncode1.Properties.Items3")})
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        '
        'LblReturn
        '
        Me.LblReturn.Image = My.Resources.Resources.Return1
        resources.ApplyResources(Me.LblReturn, "LblReturn")
        Me.LblReturn.Name = "LblReturn"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column13, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 23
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
        Me.Column5.DataPropertyName = "当前值"
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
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
        Me.Column7.DataPropertyName = "用户设置"
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column8
        '
        Me.Column8.DataPropertyName = "确认"
        resources.ApplyResources(Me.Column8, "Column8")
        Me.Column8.Name = "Column8"
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column8.Text = "Yes"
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
        'FunCode
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FunCode"
        Me.TopMost = True
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.Color4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Color3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Color2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Color1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbfuncode2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbfuncode1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents FunCodeTime As System.Windows.Forms.Timer
    Friend WithEvents LblReturn As System.Windows.Forms.Label
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Color4 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Color3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Color2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Color1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmbfuncode2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbfuncode1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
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
