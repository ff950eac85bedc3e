Public Class Form1

    'Declaration of OPCServer and group objects   
    Private WithEvents MyOPCServer As OPCAutomation.OPCServer
    Private WithEvents MyOPCGroups As OPCAutomation.OPCGroups
    Private WithEvents MyOPCGroup As OPCAutomation.OPCGroup

    'Declaration of OPCItem objects    
    Dim MyOPCItems() As OPCAutomation.OPCItem
    Dim MyOPCItem As OPCAutomation.OPCItem

    Dim Node As Object
    Dim TagAve As Single
    Dim CycleSize As Single
    Dim StepSize As Single
    Dim CycleInterval As Single
    Dim CycleTime As Single
    Dim CyclesPerStep As Single
    Dim Counter As Long
    Dim Direction As Single
    Dim Values(999) As Single
    Dim TVal(999) As String
    Dim NewValue As Single
    Dim WhatToDo As Integer
    Dim FileValues() As Single
    Dim NumFileValues As Integer

    'Startup procedures.  Initialise some values and enable/disable buttons

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initial Load of form
        NumFileValues = 0
        cmdDisconnect.Enabled = False   'disable disconnect button
        cmdConnect.Enabled = True       'enable connect button
    End Sub       'End code for Form_Load

    ''' <summary>
    ''' Returns True when the text is not numeric, and callers stop on True.
    ''' </summary>
    Private Function CheckNum(ByVal t As String, ByVal varname As String) As Boolean
        Dim ReturnFlag As Boolean
        ReturnFlag = False
        If IsNumeric(t) = False Then
            MsgBox(varname & " should be a numeric value")
            ReturnFlag = True
        End If
        Return (ReturnFlag)
    End Function

    ''' <summary>
    ''' Sets the timer to the interval in seconds. An interval under 1 ms leaves the timer at its last
    ''' interval.
    ''' </summary>
    Private Sub SetInterval(ByVal Seconds As Double)
        If Seconds * 1000 >= 1 Then Timer1.Interval = Seconds * 1000
    End Sub

    'Connect to OPCServer   
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click

        Dim i As Integer
        Dim MServerName As String

        ' The mode comes from the selected tab's TabIndex, so Random Walk (0), Drift (1) and File
        ' (2) map to modes 1, 2 and 3; reordering the tabs or their TabIndex values changes which
        ' generator runs.
        WhatToDo = TabControl1.SelectedTab.TabIndex + 1
        'Random walk specific first

        If WhatToDo = 1 Then
            'Check server name done
            If tbServerName.Text = "Type server name here" Then
                MsgBox("Type hardware server name in server name box")
                Exit Sub
            End If
            'check OPC server name done
            If tbOPCName.Text = "Type OPC server name here" Then
                MsgBox("Type OPC server name in OPC server name box")
                Exit Sub
            End If
            'Check other inputs are numeric
            If CheckNum(tbAve.Text, "Average") = True Then Exit Sub
            If CheckNum(tbCycleSize.Text, "Cycle size") = True Then Exit Sub
            If CheckNum(tbStepSize.Text, "Step size") = True Then Exit Sub
            If CheckNum(tbInterval.Text, "Interval") = True Then Exit Sub
            If CheckNum(tbCycleTime.Text, "Cycle Time") = True Then Exit Sub
            If CheckNum(tbCyclesPerStep.Text, "Cycles per step") = True Then Exit Sub
            If CheckNum(tbInterval.Text, "Interval") = True Then Exit Sub
        End If

        'Now drift specific

        If WhatToDo = 2 Then
            'Check server name done
            If tbServerName.Text = "Type server name here" Then
                MsgBox("Type hardware server name in server name box")
                Exit Sub
            End If
            'check OPC server name done
            If tbOPCName.Text = "Type OPC server name here" Then
                MsgBox("Type OPC server name in OPC server name box")
                Exit Sub
            End If
            'Check other inputs are numeric
            If CheckNum(tbHi.Text, "High limit") = True Then Exit Sub
            If CheckNum(tbLo.Text, "Low limt") = True Then Exit Sub
            If CheckNum(tbDeltaHi.Text, "Large delta") = True Then Exit Sub
            If CheckNum(tbDeltaLo.Text, "Small delta") = True Then Exit Sub
            If CheckNum(tbIntervalD.Text, "Interval") = True Then Exit Sub
        End If

        'Now file based specific

        If WhatToDo = 3 Then
            'Check server name done
            If tbServerName.Text = "Type server name here" Then
                MsgBox("Type hardware server name in server name box")
                Exit Sub
            End If
            'check OPC server name done
            If tbOPCName.Text = "Type OPC server name here" Then
                MsgBox("Type OPC server name in OPC server name box")
                Exit Sub
            End If
            'Check values have been read from file
            If NumFileValues = 0 Then
                MsgBox("Select a text file with values first", , "Select File")
                Exit Sub
            End If
            'Check other inputs are numeric
            If CheckNum(tbFileInterval.Text, "Interval") = True Then Exit Sub
        End If

        'At this point various checks and default values have been calculated so connect to server
        Try 'create the OPCServer object 
            MyOPCServer = New OPCAutomation.OPCServer
            'Get server name from Graphical User Interface
            Node = tbServerName.Text
            MServerName = tbOPCName.Text

            'connect to server  
            MyOPCServer.Connect(MServerName, Node)

            MyOPCGroup = MyOPCServer.OPCGroups.Add("Gruppe1")   'Creating new OPC-Group  
            MyOPCGroup.IsSubscribed = True                      'Activating use of CallBack
            MyOPCGroup.UpdateRate = 1000                        'Polling frequency 1 sec.
        Catch ex As System.Exception
            MsgBox("OPC server connection errors")
            Exit Sub
        End Try

        'connect to tagname 
        ReDim MyOPCItems(1)
        ' OPC Automation arrays are 1-based, so only element 1 is used. The 9 is the client handle
        ' passed with the item.
        Try
            MyOPCItems(1) = MyOPCGroup.OPCItems.AddItem(Controls("TagName1").Text, 9)
        Catch ex As System.Exception
            MsgBox("Tagname errors")
            MyOPCServer.Disconnect()
            Exit Sub
        End Try

        'disable connect button, enable disconnect button    
        cmdDisconnect.Enabled = True
        cmdConnect.Enabled = False
        Counter = 0     'Initialise counter
        Direction = 1   'Initialise direction

        'Set new value initially to average for random walk, drift 
        'Calculate initial and final tag values for file
        'Open chart
        'Initialise array for recording values - initialise correctly for new time intervals if appropriate
        'At end of initialisation, start the timer.  After that, the timer takes over.

        If WhatToDo = 1 Then
            NewValue = Val(tbAve.Text)
            Values(0) = NewValue
            ' TVal(0) briefly holds the interval in minutes so the label loop below can scale by
            ' it.
            TVal(0) = Val(tbInterval.Text) / 60
            ' The axis spans the average plus or minus (half step + sine size). With an average of
            ' 50, a cycle size of 10 and a step size of 4, this gives Int(38/1.01)=37 to
            ' Int(62*1.01)=62.
            ValChart.ChartAreas(0).AxisY.Minimum = Int((Val(tbAve.Text) - Val(tbStepSize.Text) / 2 - Val(tbCycleSize.Text)) / 1.01)
            ValChart.ChartAreas(0).AxisY.Maximum = Int((Val(tbAve.Text) + Val(tbStepSize.Text) / 2 + Val(tbCycleSize.Text)) * 1.01)
            SetInterval(Val(tbInterval.Text))
        End If

        If WhatToDo = 2 Then
            NewValue = (Val(tbHi.Text) + Val(tbLo.Text)) / 2
            Values(0) = NewValue
            TVal(0) = Val(tbIntervalD.Text) / 60
            ' Drift can pass a limit by up to one large delta before it turns back, so the axis is
            ' padded by that amount.
            ValChart.ChartAreas(0).AxisY.Minimum = Int(Val(tbLo.Text) - Val(tbDeltaHi.Text) - 1)
            ValChart.ChartAreas(0).AxisY.Maximum = Int(Val(tbHi.Text) + Val(tbDeltaHi.Text) + 1)
            SetInterval(Val(tbIntervalD.Text))
        End If

        If WhatToDo = 3 Then
            Counter = 0
            Dim MinFile As Single
            Dim MaxFile As Single
            ' FileValues is 1-based with index 0 unused. The check on NumFileValues above ensures
            ' element 1 exists.
            MinFile = FileValues(1)
            MaxFile = FileValues(1)

            For i = 2 To NumFileValues
                If FileValues(i) < MinFile Then MinFile = FileValues(i)
                If FileValues(i) > MaxFile Then MaxFile = FileValues(i)
            Next

            ' For the file mode this midpoint only fills the chart history. The first tick
            ' replaces it with FileValues(1).
            NewValue = (MaxFile + MinFile) / 2
            ValChart.ChartAreas(0).AxisY.Minimum = Int(MinFile - 1)
            ValChart.ChartAreas(0).AxisY.Maximum = Int(MaxFile + 1)
            TVal(0) = Val(tbFileInterval.Text) / 60
            SetInterval(Val(tbFileInterval.Text))
        End If

        'Initialise array
        For i = 1 To 999
            Values(i) = NewValue
            ' Labels are minutes before now, with the newest point at index 999 showing 0. For a 5
            ' s interval TVal(0) is about 0.0833, so index 0 gets -83 and index 998 gets -0.
            ' TVal(0) must still hold the interval here, so it is overwritten only after this
            ' loop.
            TVal(i) = Str(Fix(-(999 - i) * TVal(0)))
        Next
        TVal(0) = Str(Fix(-999 * TVal(0)))
        ' The timer cannot tick until this handler returns on the UI thread, so binding the chart
        ' after Start still comes before the first write.
        Timer1.Start()
        ValChart.Series(0).Points.DataBindXY(TVal, Values)
        ValChart.ChartAreas(0).RecalculateAxesScale()
    End Sub

    'Disconnect from OPCServer    
    Private Sub cmdDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisconnect.Click

        MyOPCServer.Disconnect()             'Disconnect from server   
        MyOPCServer = Nothing                'Release COM-object which represents the server
        Timer1.Stop()
        'enable connect button and disable disconnect button   

        cmdDisconnect.Enabled = False
        cmdConnect.Enabled = True
        ' This button both disconnects and ends the program.
        Application.Exit()
        End
    End Sub

    'Write additional value to tag  
    Private Sub WriteVal(ByVal WVal As Single)
        'Number of tags written in ServerHandles dimension
        Dim ServerHandles(1) As Integer
        Dim TagVals(1) As Object
        Dim Er As System.Array
        Try
            ' SyncWrite takes 1-based handle and value arrays. Element 0 is left empty and the
            ' count is 1.
            ServerHandles(1) = MyOPCItems(1).ServerHandle
            TagVals(1) = WVal
            TagVal1.Text = Str(WVal)
            MyOPCGroup.SyncWrite(1, ServerHandles, TagVals, Er)
        Catch ex As System.Exception
            ' Any failure while writing ends the application instead of continuing with later
            ' ticks.
            Timer1.Stop()
            MsgBox("Tagname errors")
            Application.Exit()
        End Try
    End Sub

    'Write value to tag

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim Factor As Single
        Dim i As Integer
        If WhatToDo = 1 Then    'Now if data generation has been selected from tab
            'Random walk
            'Set up parameters
            Counter = Counter + 1
            TagAve = Val(tbAve.Text)
            CycleSize = Val(tbCycleSize.Text)
            StepSize = Val(tbStepSize.Text)
            CycleInterval = Val(tbInterval.Text)
            CycleTime = Val(tbCycleTime.Text)
            CyclesPerStep = Val(tbCyclesPerStep.Text)
            ' Settings are re-read from the text boxes on every tick, so edits take effect while
            ' the generator is running. Val turns non-numeric text into 0 without the checks done
            ' at start.
            SetInterval(Val(tbInterval.Text))

            'reset direction if change in sign of step
            Factor = Int(CycleTime * CyclesPerStep / CycleInterval)
            ' Factor is the number of ticks per step, and Direction flips each time Counter
            ' reaches a multiple of it. With a 60 s cycle, 2 cycles per step and a 5 s interval,
            ' Factor is 24.
            If Counter / Factor = Int(Counter / Factor) Then Direction = -Direction
            'Calculate new tag value
            NewValue = CycleSize * Math.Sin(Counter * CycleInterval * 2 * Math.PI / CycleTime) + StepSize * Direction / 2
            NewValue += TagAve

        End If


        If WhatToDo = 2 Then 'now drift specific
            Dim Step1 As Single
            'Set up parameters
            SetInterval(Val(tbIntervalD.Text))
            ' Math.Abs keeps Direction at +1 or -1 whatever its previous sign. The value turns
            ' only once it has reached or passed a limit.
            If NewValue >= Val(tbHi.Text) Then Direction = -Math.Abs(Direction)
            If NewValue <= Val(tbLo.Text) Then Direction = Math.Abs(Direction)
            ' Rnd returns a value in [0,1), so the step falls in [-small delta, large delta) and
            ' is then signed by Direction. With deltas 1 and 3, the drift tends toward Direction
            ' at an average of 1 per tick.
            Step1 = (-Val(tbDeltaLo.Text) + Rnd() * (Val(tbDeltaLo.Text) + Val(tbDeltaHi.Text))) * Direction
            NewValue += Step1
        End If

        If WhatToDo = 3 Then
            'Read from file here
            SetInterval(Val(tbFileInterval.Text))

            'Find next value
            Counter = Counter + 1
            'If file exhausted, go back to beginning
            If Counter > NumFileValues Then Counter = 1
            NewValue = FileValues(Counter)
        End If

        'Shift array (forget last value)
        For i = 0 To 998
            ' The chart keeps a fixed window of 1000 values, dropping the oldest each tick.
            Values(i) = Values(i + 1)
        Next
        Values(999) = NewValue
        ValChart.Series(0).Points.DataBindXY(TVal, Values)
        'Write value to tag
        WriteVal(NewValue)

    End Sub

    Private Sub btnReadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFile.Click

        Dim nextline As String
        Dim i As Integer
        'New code to read values
        Try
            Dim InputFileDialog As New OpenFileDialog
            Dim MyReader As System.IO.StreamReader
            If InputFileDialog.ShowDialog() = DialogResult.OK Then
                MyReader = New System.IO.StreamReader(InputFileDialog.FileName)
                i = 0
                ' The first pass only counts lines so the array can be sized. Blank lines are
                ' counted too.
                Do While MyReader.EndOfStream = False
                    i = i + 1
                    nextline = MyReader.ReadLine

                Loop

                ReDim FileValues(i)
                NumFileValues = i
                MyReader.Close()
                MyReader = New System.IO.StreamReader(InputFileDialog.FileName)
                i = 0
                Do While MyReader.EndOfStream = False
                    i = i + 1
                    ' Val reads a blank or non-numeric line as 0.
                    FileValues(i) = Val(MyReader.ReadLine)
                Loop
                MyReader.Close()
            End If
        Catch ex As System.Exception
            MsgBox("Data file issues")
            Exit Sub
        End Try
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        'Load defaults
        Try
            Dim MyReader As System.IO.StreamReader
            ' The path is relative to the current working directory. The 15 lines must follow the
            ' same order as in btnSave_Click.
            MyReader = New System.IO.StreamReader("SigGen Defaults.txt")
            tbServerName.Text = MyReader.ReadLine()
            tbOPCName.Text = MyReader.ReadLine()
            TagName1.Text = MyReader.ReadLine()
            tbAve.Text = MyReader.ReadLine()
            tbCycleSize.Text = MyReader.ReadLine()
            tbStepSize.Text = MyReader.ReadLine()
            tbInterval.Text = MyReader.ReadLine()
            tbCycleTime.Text = MyReader.ReadLine()
            tbCyclesPerStep.Text = MyReader.ReadLine()
            tbHi.Text = MyReader.ReadLine()
            tbLo.Text = MyReader.ReadLine()
            tbDeltaHi.Text = MyReader.ReadLine()
            tbDeltaLo.Text = MyReader.ReadLine()
            tbIntervalD.Text = MyReader.ReadLine()
            tbFileInterval.Text = MyReader.ReadLine()
            MyReader.Close()
            ' Catch if the file could not be read
        Catch ex As System.Exception
            MsgBox("Loading defaults failed")
            Exit Sub
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim MySaveFile As System.IO.FileStream
        Try
            MySaveFile = System.IO.File.Create("SigGen Defaults.txt")
        Catch ex As System.Exception
            MsgBox("Saving defaults failed")
            Exit Sub
        End Try
        Dim info() As Byte

        ' The True flag only affects GetPreamble, so GetBytes writes no byte-order mark to the
        ' file.
        Dim encoding As New System.Text.UTF8Encoding(True)
        info = encoding.GetBytes(tbServerName.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbOPCName.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(TagName1.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbAve.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbCycleSize.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbStepSize.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbInterval.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbCycleTime.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbCyclesPerStep.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbHi.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbLo.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbDeltaHi.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbDeltaLo.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbIntervalD.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        info = encoding.GetBytes(tbFileInterval.Text & Environment.NewLine)
        MySaveFile.Write(info, 0, info.Length)

        MySaveFile.Close()
    End Sub
End Class
