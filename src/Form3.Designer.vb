<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'Form重写 Dispose，以清理组件列表。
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.xPointsBox = New System.Windows.Forms.ComboBox()
        Me.updateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.linewidthBox = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.baudselectBox = New System.Windows.Forms.ComboBox()
        Me.plotconBtn = New System.Windows.Forms.Button()
        Me.refreshBtn = New System.Windows.Forms.Button()
        Me.plotcomSelect = New System.Windows.Forms.ComboBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ygridCheck = New System.Windows.Forms.CheckBox()
        Me.xgridCheck = New System.Windows.Forms.CheckBox()
        Me.datapointCheck = New System.Windows.Forms.CheckBox()
        Me.splineCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnRunStop = New System.Windows.Forms.Button()
        Me.btnchartSave = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'xPointsBox
        '
        Me.xPointsBox.BackColor = System.Drawing.SystemColors.Info
        Me.xPointsBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.xPointsBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xPointsBox.Items.AddRange(New Object() {"10", "20", "50", "100", "200", "500", "1000", "2000", "5000", "10000", "20000"})
        Me.xPointsBox.Location = New System.Drawing.Point(6, 22)
        Me.xPointsBox.MaximumSize = New System.Drawing.Size(76, 0)
        Me.xPointsBox.Name = "xPointsBox"
        Me.xPointsBox.Size = New System.Drawing.Size(76, 25)
        Me.xPointsBox.TabIndex = 78
        '
        'updateTimer
        '
        '
        'SerialPort1
        '
        '
        'linewidthBox
        '
        Me.linewidthBox.BackColor = System.Drawing.SystemColors.Info
        Me.linewidthBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.linewidthBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linewidthBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.linewidthBox.Location = New System.Drawing.Point(6, 22)
        Me.linewidthBox.MaximumSize = New System.Drawing.Size(76, 0)
        Me.linewidthBox.Name = "linewidthBox"
        Me.linewidthBox.Size = New System.Drawing.Size(76, 25)
        Me.linewidthBox.TabIndex = 78
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox3.Controls.Add(Me.linewidthBox)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Tai Le", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(106, 21)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(91, 51)
        Me.GroupBox3.TabIndex = 96
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Line width"
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Chart1.BorderlineColor = System.Drawing.Color.Transparent
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Margin = New System.Windows.Forms.Padding(2)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.SeaGreen
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(939, 523)
        Me.Chart1.TabIndex = 94
        Me.Chart1.Text = "Chart1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1MinSize = 80
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Chart1)
        Me.SplitContainer1.Panel2MinSize = 200
        Me.SplitContainer1.Size = New System.Drawing.Size(939, 611)
        Me.SplitContainer1.SplitterDistance = 85
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 100
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer2.Panel1MinSize = 100
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Panel2MinSize = 200
        Me.SplitContainer2.Size = New System.Drawing.Size(939, 85)
        Me.SplitContainer2.SplitterDistance = 310
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.baudselectBox)
        Me.GroupBox1.Controls.Add(Me.plotconBtn)
        Me.GroupBox1.Controls.Add(Me.refreshBtn)
        Me.GroupBox1.Controls.Add(Me.plotcomSelect)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 80)
        Me.GroupBox1.TabIndex = 94
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Com port setting"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Tai Le", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 51)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 18)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Baud"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Tai Le", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 18)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "Port"
        '
        'baudselectBox
        '
        Me.baudselectBox.BackColor = System.Drawing.SystemColors.Info
        Me.baudselectBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.baudselectBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.baudselectBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.baudselectBox.FormattingEnabled = True
        Me.baudselectBox.Items.AddRange(New Object() {"4800", "9600", "19200", "38400", "57600", "115200", "250000"})
        Me.baudselectBox.Location = New System.Drawing.Point(48, 49)
        Me.baudselectBox.Name = "baudselectBox"
        Me.baudselectBox.Size = New System.Drawing.Size(102, 25)
        Me.baudselectBox.TabIndex = 94
        '
        'plotconBtn
        '
        Me.plotconBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.plotconBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plotconBtn.Location = New System.Drawing.Point(200, 22)
        Me.plotconBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.plotconBtn.Name = "plotconBtn"
        Me.plotconBtn.Size = New System.Drawing.Size(95, 50)
        Me.plotconBtn.TabIndex = 91
        Me.plotconBtn.Text = "Connect"
        Me.plotconBtn.UseVisualStyleBackColor = True
        '
        'refreshBtn
        '
        Me.refreshBtn.Image = CType(resources.GetObject("refreshBtn.Image"), System.Drawing.Image)
        Me.refreshBtn.Location = New System.Drawing.Point(154, 21)
        Me.refreshBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.refreshBtn.Name = "refreshBtn"
        Me.refreshBtn.Size = New System.Drawing.Size(28, 28)
        Me.refreshBtn.TabIndex = 93
        Me.refreshBtn.UseVisualStyleBackColor = True
        '
        'plotcomSelect
        '
        Me.plotcomSelect.BackColor = System.Drawing.SystemColors.Info
        Me.plotcomSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.plotcomSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plotcomSelect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.plotcomSelect.FormattingEnabled = True
        Me.plotcomSelect.Location = New System.Drawing.Point(48, 23)
        Me.plotcomSelect.Name = "plotcomSelect"
        Me.plotcomSelect.Size = New System.Drawing.Size(102, 25)
        Me.plotcomSelect.TabIndex = 15
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer3.Panel1.Controls.Add(Me.GroupBox4)
        Me.SplitContainer3.Panel1MinSize = 100
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer3.Panel2.Controls.Add(Me.GroupBox5)
        Me.SplitContainer3.Panel2MinSize = 100
        Me.SplitContainer3.Size = New System.Drawing.Size(626, 85)
        Me.SplitContainer3.SplitterDistance = 430
        Me.SplitContainer3.SplitterWidth = 3
        Me.SplitContainer3.TabIndex = 20
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox4.Controls.Add(Me.ygridCheck)
        Me.GroupBox4.Controls.Add(Me.xgridCheck)
        Me.GroupBox4.Controls.Add(Me.datapointCheck)
        Me.GroupBox4.Controls.Add(Me.splineCheck)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.GroupBox3)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox4.Size = New System.Drawing.Size(429, 80)
        Me.GroupBox4.TabIndex = 98
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Plot setting"
        '
        'ygridCheck
        '
        Me.ygridCheck.AutoSize = True
        Me.ygridCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ygridCheck.Font = New System.Drawing.Font("Microsoft Tai Le", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ygridCheck.Location = New System.Drawing.Point(219, 43)
        Me.ygridCheck.Name = "ygridCheck"
        Me.ygridCheck.Size = New System.Drawing.Size(79, 24)
        Me.ygridCheck.TabIndex = 101
        Me.ygridCheck.Text = "Y-Grid"
        Me.ygridCheck.UseVisualStyleBackColor = True
        '
        'xgridCheck
        '
        Me.xgridCheck.AutoSize = True
        Me.xgridCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.xgridCheck.Font = New System.Drawing.Font("Microsoft Tai Le", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xgridCheck.Location = New System.Drawing.Point(219, 18)
        Me.xgridCheck.Name = "xgridCheck"
        Me.xgridCheck.Size = New System.Drawing.Size(80, 24)
        Me.xgridCheck.TabIndex = 100
        Me.xgridCheck.Text = "X-Grid"
        Me.xgridCheck.UseVisualStyleBackColor = True
        '
        'datapointCheck
        '
        Me.datapointCheck.AutoSize = True
        Me.datapointCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.datapointCheck.Font = New System.Drawing.Font("Microsoft Tai Le", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datapointCheck.Location = New System.Drawing.Point(312, 43)
        Me.datapointCheck.Name = "datapointCheck"
        Me.datapointCheck.Size = New System.Drawing.Size(115, 24)
        Me.datapointCheck.TabIndex = 99
        Me.datapointCheck.Text = "Data Points"
        Me.datapointCheck.UseVisualStyleBackColor = True
        '
        'splineCheck
        '
        Me.splineCheck.AutoSize = True
        Me.splineCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.splineCheck.Font = New System.Drawing.Font("Microsoft Tai Le", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.splineCheck.Location = New System.Drawing.Point(312, 18)
        Me.splineCheck.Name = "splineCheck"
        Me.splineCheck.Size = New System.Drawing.Size(76, 24)
        Me.splineCheck.TabIndex = 98
        Me.splineCheck.Text = "Spline"
        Me.splineCheck.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox2.Controls.Add(Me.xPointsBox)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Tai Le", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(9, 21)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(91, 51)
        Me.GroupBox2.TabIndex = 97
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "X-points"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox5.Controls.Add(Me.btnRunStop)
        Me.GroupBox5.Controls.Add(Me.btnchartSave)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox5.Size = New System.Drawing.Size(186, 80)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Stop n Save"
        '
        'btnRunStop
        '
        Me.btnRunStop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRunStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRunStop.Location = New System.Drawing.Point(102, 22)
        Me.btnRunStop.Margin = New System.Windows.Forms.Padding(2)
        Me.btnRunStop.Name = "btnRunStop"
        Me.btnRunStop.Size = New System.Drawing.Size(75, 50)
        Me.btnRunStop.TabIndex = 79
        Me.btnRunStop.Text = "Button1"
        Me.btnRunStop.UseVisualStyleBackColor = True
        '
        'btnchartSave
        '
        Me.btnchartSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnchartSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnchartSave.Location = New System.Drawing.Point(10, 22)
        Me.btnchartSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnchartSave.Name = "btnchartSave"
        Me.btnchartSave.Size = New System.Drawing.Size(75, 50)
        Me.btnchartSave.TabIndex = 80
        Me.btnchartSave.Text = "Button1"
        Me.btnchartSave.UseVisualStyleBackColor = True
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(939, 611)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MinimumSize = New System.Drawing.Size(955, 650)
        Me.Name = "Form3"
        Me.Text = "Serial Plotter"
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xPointsBox As System.Windows.Forms.ComboBox
    Friend WithEvents updateTimer As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents linewidthBox As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents baudselectBox As System.Windows.Forms.ComboBox
    Friend WithEvents plotconBtn As System.Windows.Forms.Button
    Friend WithEvents refreshBtn As System.Windows.Forms.Button
    Friend WithEvents plotcomSelect As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents splineCheck As System.Windows.Forms.CheckBox
    Friend WithEvents datapointCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ygridCheck As System.Windows.Forms.CheckBox
    Friend WithEvents xgridCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRunStop As System.Windows.Forms.Button
    Friend WithEvents btnchartSave As System.Windows.Forms.Button
End Class
