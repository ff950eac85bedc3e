<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataPoint1 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 1.0R)
        Dim DataPoint2 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 2.0R)
        Dim DataPoint3 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 3.0R)
        Dim DataPoint4 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 4.0R)
        Dim DataPoint5 As System.Windows.Forms.DataVisualization.Charting.DataPoint = New System.Windows.Forms.DataVisualization.Charting.DataPoint(0.0R, 5.0R)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.cmdDisconnect = New System.Windows.Forms.Button()
        Me.TagName1 = New System.Windows.Forms.TextBox()
        Me.TagVal1 = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tbServerName = New System.Windows.Forms.TextBox()
        Me.tbOPCName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbAve = New System.Windows.Forms.TextBox()
        Me.tbCycleSize = New System.Windows.Forms.TextBox()
        Me.tbStepSize = New System.Windows.Forms.TextBox()
        Me.tbInterval = New System.Windows.Forms.TextBox()
        Me.tbCycleTime = New System.Windows.Forms.TextBox()
        Me.tbCyclesPerStep = New System.Windows.Forms.TextBox()
        Me.ValChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tbIntervalD = New System.Windows.Forms.TextBox()
        Me.tbDeltaLo = New System.Windows.Forms.TextBox()
        Me.tbDeltaHi = New System.Windows.Forms.TextBox()
        Me.tbLo = New System.Windows.Forms.TextBox()
        Me.tbHi = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.tbFileInterval = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnReadFile = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        CType(Me.ValChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(712, 321)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(111, 35)
        Me.cmdConnect.TabIndex = 0
        Me.cmdConnect.Text = "Start"
        Me.cmdConnect.UseVisualStyleBackColor = True
        '
        'cmdDisconnect
        '
        Me.cmdDisconnect.Location = New System.Drawing.Point(841, 321)
        Me.cmdDisconnect.Name = "cmdDisconnect"
        Me.cmdDisconnect.Size = New System.Drawing.Size(111, 35)
        Me.cmdDisconnect.TabIndex = 1
        Me.cmdDisconnect.Text = "Exit"
        Me.cmdDisconnect.UseVisualStyleBackColor = True
        '
        'TagName1
        '
        Me.TagName1.Location = New System.Drawing.Point(12, 105)
        Me.TagName1.Name = "TagName1"
        Me.TagName1.Size = New System.Drawing.Size(111, 20)
        Me.TagName1.TabIndex = 2
        Me.TagName1.Text = "Type tagname here"
        '
        'TagVal1
        '
        Me.TagVal1.Location = New System.Drawing.Point(151, 105)
        Me.TagVal1.Name = "TagVal1"
        Me.TagVal1.Size = New System.Drawing.Size(111, 20)
        Me.TagVal1.TabIndex = 3
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'tbServerName
        '
        Me.tbServerName.Location = New System.Drawing.Point(108, 24)
        Me.tbServerName.Name = "tbServerName"
        Me.tbServerName.Size = New System.Drawing.Size(151, 20)
        Me.tbServerName.TabIndex = 6
        Me.tbServerName.Text = "Type server name here"
        '
        'tbOPCName
        '
        Me.tbOPCName.Location = New System.Drawing.Point(108, 62)
        Me.tbOPCName.Name = "tbOPCName"
        Me.tbOPCName.Size = New System.Drawing.Size(151, 20)
        Me.tbOPCName.TabIndex = 7
        Me.tbOPCName.Text = "Type OPC server name here"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Host Server Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "OPC Server Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Tag"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Average Value"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Cycle Size"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Step Size"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 110)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Interval (s)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 139)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Cycle time (s)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Cycles/Step"
        '
        'tbAve
        '
        Me.tbAve.Location = New System.Drawing.Point(91, 19)
        Me.tbAve.Name = "tbAve"
        Me.tbAve.Size = New System.Drawing.Size(158, 20)
        Me.tbAve.TabIndex = 3
        Me.tbAve.Text = "Average"
        '
        'tbCycleSize
        '
        Me.tbCycleSize.Location = New System.Drawing.Point(91, 45)
        Me.tbCycleSize.Name = "tbCycleSize"
        Me.tbCycleSize.Size = New System.Drawing.Size(158, 20)
        Me.tbCycleSize.TabIndex = 3
        Me.tbCycleSize.Text = "Size of sine wave"
        '
        'tbStepSize
        '
        Me.tbStepSize.Location = New System.Drawing.Point(91, 78)
        Me.tbStepSize.Name = "tbStepSize"
        Me.tbStepSize.Size = New System.Drawing.Size(158, 20)
        Me.tbStepSize.TabIndex = 3
        Me.tbStepSize.Text = "Size of steps"
        '
        'tbInterval
        '
        Me.tbInterval.Location = New System.Drawing.Point(91, 107)
        Me.tbInterval.Name = "tbInterval"
        Me.tbInterval.Size = New System.Drawing.Size(158, 20)
        Me.tbInterval.TabIndex = 3
        Me.tbInterval.Text = "Execution interval (s)"
        '
        'tbCycleTime
        '
        Me.tbCycleTime.Location = New System.Drawing.Point(91, 136)
        Me.tbCycleTime.Name = "tbCycleTime"
        Me.tbCycleTime.Size = New System.Drawing.Size(158, 20)
        Me.tbCycleTime.TabIndex = 3
        Me.tbCycleTime.Text = "Cycle time for sine wave (s)"
        '
        'tbCyclesPerStep
        '
        Me.tbCyclesPerStep.Location = New System.Drawing.Point(91, 165)
        Me.tbCyclesPerStep.Name = "tbCyclesPerStep"
        Me.tbCyclesPerStep.Size = New System.Drawing.Size(158, 20)
        Me.tbCyclesPerStep.TabIndex = 3
        Me.tbCyclesPerStep.Text = "Number of cycles/step"
        '
        'ValChart
        '
        ChartArea1.Name = "ChartArea1"
        Me.ValChart.ChartAreas.Add(ChartArea1)
        Legend1.Enabled = False
        Legend1.Name = "Legend1"
        Me.ValChart.Legends.Add(Legend1)
        Me.ValChart.Location = New System.Drawing.Point(327, 27)
        Me.ValChart.Name = "ValChart"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series1.Points.Add(DataPoint1)
        Series1.Points.Add(DataPoint2)
        Series1.Points.Add(DataPoint3)
        Series1.Points.Add(DataPoint4)
        Series1.Points.Add(DataPoint5)
        Me.ValChart.Series.Add(Series1)
        Me.ValChart.Size = New System.Drawing.Size(610, 278)
        Me.ValChart.TabIndex = 12
        Me.ValChart.Text = "Chart1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 131)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(275, 224)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.tbAve)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.tbCycleSize)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.tbStepSize)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.tbInterval)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.tbCycleTime)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.tbCyclesPerStep)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(267, 198)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Random Walk"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tbIntervalD)
        Me.TabPage2.Controls.Add(Me.tbDeltaLo)
        Me.TabPage2.Controls.Add(Me.tbDeltaHi)
        Me.TabPage2.Controls.Add(Me.tbLo)
        Me.TabPage2.Controls.Add(Me.tbHi)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(267, 198)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "      Drift         "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tbIntervalD
        '
        Me.tbIntervalD.Location = New System.Drawing.Point(95, 124)
        Me.tbIntervalD.Name = "tbIntervalD"
        Me.tbIntervalD.Size = New System.Drawing.Size(156, 20)
        Me.tbIntervalD.TabIndex = 4
        Me.tbIntervalD.Text = "Execution interval (s)"
        '
        'tbDeltaLo
        '
        Me.tbDeltaLo.Location = New System.Drawing.Point(95, 100)
        Me.tbDeltaLo.Name = "tbDeltaLo"
        Me.tbDeltaLo.Size = New System.Drawing.Size(156, 20)
        Me.tbDeltaLo.TabIndex = 4
        Me.tbDeltaLo.Text = "Low value for random number"
        '
        'tbDeltaHi
        '
        Me.tbDeltaHi.Location = New System.Drawing.Point(95, 73)
        Me.tbDeltaHi.Name = "tbDeltaHi"
        Me.tbDeltaHi.Size = New System.Drawing.Size(156, 20)
        Me.tbDeltaHi.TabIndex = 4
        Me.tbDeltaHi.Text = "High value for random number"
        '
        'tbLo
        '
        Me.tbLo.Location = New System.Drawing.Point(95, 45)
        Me.tbLo.Name = "tbLo"
        Me.tbLo.Size = New System.Drawing.Size(156, 20)
        Me.tbLo.TabIndex = 4
        Me.tbLo.Text = "Low Limit"
        '
        'tbHi
        '
        Me.tbHi.Location = New System.Drawing.Point(95, 19)
        Me.tbHi.Name = "tbHi"
        Me.tbHi.Size = New System.Drawing.Size(156, 20)
        Me.tbHi.TabIndex = 4
        Me.tbHi.Text = "High limit"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 127)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Interval"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Small Delta"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Large Delta"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Low Limit"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "High Limit"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.tbFileInterval)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.btnReadFile)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(267, 179)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "File"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'tbFileInterval
        '
        Me.tbFileInterval.Location = New System.Drawing.Point(121, 88)
        Me.tbFileInterval.Name = "tbFileInterval"
        Me.tbFileInterval.Size = New System.Drawing.Size(111, 20)
        Me.tbFileInterval.TabIndex = 6
        Me.tbFileInterval.Text = "Execution interval (s)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(35, 91)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Interval"
        '
        'btnReadFile
        '
        Me.btnReadFile.Location = New System.Drawing.Point(23, 23)
        Me.btnReadFile.Name = "btnReadFile"
        Me.btnReadFile.Size = New System.Drawing.Size(75, 23)
        Me.btnReadFile.TabIndex = 0
        Me.btnReadFile.Text = "Read File"
        Me.btnReadFile.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(327, 321)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(111, 35)
        Me.btnLoad.TabIndex = 14
        Me.btnLoad.Text = "Load Defaults"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(458, 321)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(111, 35)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "Save Defaults"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AcceptButton = Me.cmdConnect
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 368)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ValChart)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbOPCName)
        Me.Controls.Add(Me.tbServerName)
        Me.Controls.Add(Me.TagVal1)
        Me.Controls.Add(Me.TagName1)
        Me.Controls.Add(Me.cmdDisconnect)
        Me.Controls.Add(Me.cmdConnect)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Disturbance signal generation"
        CType(Me.ValChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdConnect As System.Windows.Forms.Button         'creates new  cmdConnect button   
    Friend WithEvents cmdDisconnect As System.Windows.Forms.Button      'creates new  cmdDisconnect button    
    Friend WithEvents TagName1 As System.Windows.Forms.TextBox          'creates new  TagName1 textbox
    Friend WithEvents TagVal1 As System.Windows.Forms.TextBox           'creates new  TagVal1 textbox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents tbServerName As System.Windows.Forms.TextBox      'creates new  ServerName textbox
    Friend WithEvents tbOPCName As System.Windows.Forms.TextBox         'creates new  OPC Name textbox
    Friend WithEvents Label1 As System.Windows.Forms.Label              'creates new  Label1 text
    Friend WithEvents Label2 As System.Windows.Forms.Label              'creates new  Label2 text
    Friend WithEvents Label3 As System.Windows.Forms.Label              'creates new  Label3 text
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbAve As System.Windows.Forms.TextBox
    Friend WithEvents tbCycleSize As System.Windows.Forms.TextBox
    Friend WithEvents tbStepSize As System.Windows.Forms.TextBox
    Friend WithEvents tbInterval As System.Windows.Forms.TextBox
    Friend WithEvents tbCycleTime As System.Windows.Forms.TextBox
    Friend WithEvents tbCyclesPerStep As System.Windows.Forms.TextBox
    Friend WithEvents ValChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents tbIntervalD As System.Windows.Forms.TextBox
    Friend WithEvents tbDeltaLo As System.Windows.Forms.TextBox
    Friend WithEvents tbDeltaHi As System.Windows.Forms.TextBox
    Friend WithEvents tbLo As System.Windows.Forms.TextBox
    Friend WithEvents tbHi As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnReadFile As System.Windows.Forms.Button
    Friend WithEvents tbFileInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button

End Class
