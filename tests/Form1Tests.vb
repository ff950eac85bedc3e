' Each test opens Form1 as the program does, types into its fields and clicks its buttons, and reads
' what the OPC stand-in printed of each write. Modal dialogs are answered as a person would: a
' message box is read and closed with its button, a file dialog gets a file name and Open.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so Messages, Written and FileToChoose start empty
''' every time; parallel runs are turned off because Run swaps the process-wide console and working
''' directory.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Filled by AnswerDialogs in the order message boxes appear, so tests that compare the whole
    ''' list check both the texts and how many boxes came up.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Collects all console output during Run, including the "&lt;item id&gt; = &lt;value&gt;" line
    ''' that OPCGroup.SyncWrite prints for each write; Writes parses it.
    ''' </summary>
    Private ReadOnly Written As New IO.StringWriter
    ''' <summary>
    ''' Typed into any file dialog that has an Open button; it stays Nothing unless a test sets it
    ''' before calling Run.
    ''' </summary>
    Private FileToChoose As String

    ''' <summary>
    ''' The save and load tests give field i the text "value i" and expect all of them back.
    ''' </summary>
    Private Shared ReadOnly FifteenFields As String() = {"tbServerName", "tbOPCName", "TagName1", "tbAve", "tbCycleSize",
        "tbStepSize", "tbInterval", "tbCycleTime", "tbCyclesPerStep", "tbHi", "tbLo", "tbDeltaHi", "tbDeltaLo", "tbIntervalD", "tbFileInterval"}

    ' Runs the job on a UI thread of its own with Form1 shown, in a new empty working directory.
    Private Sub Run(ByVal Job As Action(Of Form1))
        ' The job's exception is caught on the UI thread and kept here so it can be rethrown on
        ' the test thread after Join, where xUnit reports it as this test's failure.
        Dim Failure As Exception = Nothing
        Dim OldDirectory As String = Environment.CurrentDirectory
        Dim OldOut As IO.TextWriter = Console.Out
        ' A fresh empty directory per run means a "SigGen Defaults.txt" saved by one test is never
        ' found by another; the load-failure test depends on that.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        ' Redirected before Form1 exists, so every write it makes is captured.
        Console.SetOut(Written)
        Dim UiThread As New Threading.Thread(
            Sub()
                Try
                    ' A Windows Forms timer ticks on this thread's message loop, including the
                    ' loops of modal dialogs, so AnswerDialogs can close a message box while the
                    ' PerformClick that opened it is still blocked.
                    Using Form As New Form1, Answerer As New Timer With {.Interval = 50}
                        AddHandler Answerer.Tick, AddressOf AnswerDialogs
                        Answerer.Start()
                        Form.Show()
                        ' Lets the form finish showing before the job touches it.
                        Application.DoEvents()
                        Job(Form)
                    End Using
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        ' Windows Forms and its common dialogs need a single-threaded apartment.
        UiThread.SetApartmentState(Threading.ApartmentState.STA)
        UiThread.Start()
        UiThread.Join()
        ' Console and directory are restored before any rethrow, so a failing test still leaves
        ' both as they were.
        Console.SetOut(OldOut)
        Environment.CurrentDirectory = OldDirectory
        ' ExceptionDispatchInfo rethrows with the original stack trace, not this line's.
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        ' A snapshot, because clicking a dialog's button closes it and changes OpenForms while the
        ' loop runs.
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Dialog.GetType().Name = "MessageBoxForm" Then
                ' Mono draws the message itself, so its text is only in the form's field.
                Messages.Add(CStr(Dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Dialog)))
                ' Clicks the first button found, which closes a box that has only OK.
                AllOf(Of Button)(Dialog).First().PerformClick()
            ElseIf AllOf(Of Button)(Dialog).Any(Function(b) b.Text = "Open") Then
                ' The exact type check skips ComboBox subclasses, so only the plain drop-down file
                ' name box gets the name.
                AllOf(Of ComboBox)(Dialog).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileToChoose
                AllOf(Of Button)(Dialog).First(Function(b) b.Text = "Open").PerformClick()
            End If
        Next
    End Sub

    Private Shared Function AllOf(Of T As Control)(ByVal Parent As Control) As IEnumerable(Of T)
        ' Depth first: each child is yielded if it is a T and is then followed by its own
        ' descendants, so a control comes before anything it contains.
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.OfType(Of T)().Concat(AllOf(Of T)(c)))
    End Function

    Private Shared Function Field(ByVal Form As Form1, ByVal Name As String) As Control
        ' Searches nested containers too; Single throws when the name matches no control or more
        ' than one, so a renamed or duplicated field fails loudly.
        Return Form.Controls.Find(Name, True).Single()
    End Function

    Private Shared Sub Click(ByVal Form As Form1, ByVal Name As String)
        CType(Field(Form, Name), Button).PerformClick()
        ' Runs the messages the click posted before the test reads the result.
        Application.DoEvents()
    End Sub

    Private Shared Sub Fill(ByVal Form As Form1, ByVal ParamArray NamesAndTexts As String())
        ' Takes name and text in pairs; an odd count would index past the end at i + 1.
        For i As Integer = 0 To NamesAndTexts.Length - 1 Step 2
            Field(Form, NamesAndTexts(i)).Text = NamesAndTexts(i + 1)
        Next
    End Sub

    Private Shared Sub SelectTab(ByVal Form As Form1, ByVal Index As Integer)
        ' Tabs 0, 1 and 2 are Random Walk, Drift and File, and each test picks its mode here
        ' before clicking cmdConnect.
        CType(Field(Form, "TabControl1"), TabControl).SelectedIndex = Index
        Application.DoEvents()
    End Sub

    Private Shared Function Chart(ByVal Form As Form1) As Chart
        Return CType(Field(Form, "ValChart"), Chart)
    End Function

    ' The values written to the tag so far, waiting on the UI thread until there are Count of them.
    Private Function WaitForWrites(ByVal Count As Integer) As List(Of Double)
        ' After 20 seconds it returns the shorter list, so the count assertion fails instead of
        ' hanging.
        Dim Deadline As Date = Now.AddSeconds(20)
        ' Pumping the UI thread lets its timers and handlers run; the short sleep keeps this loop
        ' from spinning.
        Do While Writes().Count < Count AndAlso Now < Deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Return Writes()
    End Function

    Private Function Writes() As List(Of Double)
        ' Each value is what follows " = ": "Plant.Disturbance = 52.5" gives 52.5.
        Return Written.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries).
            Select(Function(l) Double.Parse(l.Substring(l.IndexOf(" = ") + 3))).ToList()
    End Function

    Private Shared Sub FillServer(ByVal Form As Form1)
        ' OPCServer.Connect ignores the ProgID and node, and TagName1 only has to be non-empty for
        ' OPCItems.AddItem to accept it.
        Fill(Form, "tbServerName", "localhost", "tbOPCName", "Stand.In.1", "TagName1", "Plant.Disturbance")
    End Sub

    <Fact>
    Public Sub OpensWithStartEnabledAndExitDisabled()
        Run(Sub(Form)
                Assert.Equal("Disturbance signal generation", Form.Text)
                Assert.Equal({"Random Walk", "Drift", "File"}, CType(Field(Form, "TabControl1"), TabControl).TabPages.Cast(Of TabPage)().Select(Function(p) p.Text.Trim()))
                Assert.True(Field(Form, "cmdConnect").Enabled)
                Assert.False(Field(Form, "cmdDisconnect").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveDefaultsThenLoadDefaultsBringsTheFifteenFieldsBack()
        Run(Sub(Form)
                For i As Integer = 0 To 14
                    Field(Form, FifteenFields(i)).Text = "value " & i
                Next
                Click(Form, "btnSave")
                Assert.Equal(15, IO.File.ReadAllLines("SigGen Defaults.txt").Length)
                For Each Name As String In FifteenFields
                    Field(Form, Name).Text = "changed"
                Next
                Click(Form, "btnLoad")
                Assert.Equal(Enumerable.Range(0, 15).Select(Function(i) "value " & i), FifteenFields.Select(Function(n) Field(Form, n).Text))
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub LoadDefaultsWithoutTheFileFailsAndChangesNoField()
        Run(Sub(Form)
                Dim Before As String() = FifteenFields.Select(Function(n) Field(Form, n).Text).ToArray()
                Click(Form, "btnLoad")
                Assert.Equal({"Loading defaults failed"}, Messages)
                Assert.Equal(Before, FifteenFields.Select(Function(n) Field(Form, n).Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub RandomWalkWritesAverageSinePlusHalfStep()
        Run(Sub(Form)
                FillServer(Form)
                Fill(Form, "tbAve", "50", "tbCycleSize", "10", "tbStepSize", "4", "tbInterval", "1", "tbCycleTime", "20", "tbCyclesPerStep", "2")
                Click(Form, "cmdConnect")
                Assert.False(Field(Form, "cmdConnect").Enabled)
                Assert.True(Field(Form, "cmdDisconnect").Enabled)
                ' With average 50, cycle size 10 and step size 4, the axis is expected to run from
                ' 37 to 62.
                Assert.Equal(37, Chart(Form).ChartAreas(0).AxisY.Minimum)
                Assert.Equal(62, Chart(Form).ChartAreas(0).AxisY.Maximum)
                Dim Values As List(Of Double) = WaitForWrites(3)
                Assert.StartsWith("Plant.Disturbance = ", Written.ToString())
                For k As Integer = 1 To 3
                    ' Write k is expected at 50 plus 10·sin(2πk/20) plus half the step: for k = 1,
                    ' 50 + 3.090 + 2 ≈ 55.090, to three decimals.
                    Assert.Equal(50 + 10 * Math.Sin(2 * Math.PI * k / 20) + 2, Values(k - 1), 3)
                Next
                Assert.Equal(Values(2), Val(Field(Form, "TagVal1").Text), 3)
                ' The newest write is expected at index 999, and three points back, index 996,
                ' still holds the average 50.
                Assert.Equal(Values(2), Chart(Form).Series(0).Points(999).YValues(0), 3)
                Assert.Equal(50, Chart(Form).Series(0).Points(996).YValues(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub DriftStartsMidwayAndStepsWithinTheDeltasTurningAtTheLimits()
        Run(Sub(Form)
                FillServer(Form)
                SelectTab(Form, 1)
                Fill(Form, "tbHi", "20", "tbLo", "10", "tbDeltaHi", "3", "tbDeltaLo", "1", "tbIntervalD", "0.02")
                Click(Form, "cmdConnect")
                Dim Values As List(Of Double) = WaitForWrites(40)
                ' The drift starts midway between the limits: (10 + 20) / 2 = 15.
                Assert.Equal(15, Chart(Form).Series(0).Points(0).YValues(0))
                Dim Previous As Double = 15, Direction As Integer = 1
                For Each Value As Double In Values
                    ' Direction turns at the limits, and multiplying by it makes a downward step
                    ' positive, so one range checks steps both ways.
                    If Previous >= 20 Then Direction = -1
                    If Previous <= 10 Then Direction = 1
                    Assert.InRange((Value - Previous) * Direction, -1.001, 3.001)
                    Previous = Value
                Next
                Assert.True(Values.Max() >= 20, "the drift never reached the high limit")
                ' 7 to 23 allows an overshoot of up to the largest step, 3, past either limit.
                Assert.InRange(Values.Last(), 7, 23)
                ' Clearing the interval while running leaves the timer at its last interval.
                Fill(Form, "tbIntervalD", "")
                ' Reaching 50 writes after the field is blanked shows the writes go on.
                Assert.Equal(50, WaitForWrites(50).Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub FileValuesAreWrittenInOrderAndStartAgainAfterTheLast()
        ' Set before Run, because AnswerDialogs reads it when the file dialog opens.
        FileToChoose = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(FileToChoose, {"4", "7.5", "-2"})
        Run(Sub(Form)
                FillServer(Form)
                SelectTab(Form, 2)
                Click(Form, "btnReadFile")
                Fill(Form, "tbFileInterval", "0.02")
                Click(Form, "cmdConnect")
                ' After the last value, -2, the sequence starts again at 4.
                Assert.Equal({4, 7.5, -2, 4, 7.5}, WaitForWrites(5).Take(5))
                ' Expected to be wider than the file's range of -2 to 7.5.
                Assert.Equal(-3, Chart(Form).ChartAreas(0).AxisY.Minimum)
                Assert.Equal(8, Chart(Form).ChartAreas(0).AxisY.Maximum)
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartRefusesPlaceholderNamesNonNumbersAMissingFileAndAnUnknownTag()
        Run(Sub(Form)
                Fill(Form, "tbAve", "50", "tbCycleSize", "10", "tbStepSize", "4", "tbInterval", "1", "tbCycleTime", "20", "tbCyclesPerStep", "2")
                ' The server name is still empty here; each later click fails a different check,
                ' one message each.
                Click(Form, "cmdConnect")
                FillServer(Form)
                Fill(Form, "tbAve", "fifty")
                Click(Form, "cmdConnect")
                SelectTab(Form, 2)
                Click(Form, "cmdConnect")
                SelectTab(Form, 0)
                ' OPCItems.AddItem throws on an empty item ID, which is expected to come back as
                ' "Tagname errors".
                Fill(Form, "tbAve", "50", "TagName1", "")
                Click(Form, "cmdConnect")
                Assert.Equal({"Type hardware server name in server name box", "Average should be a numeric value", "Select a text file with values first", "Tagname errors"}, Messages)
                Assert.True(Field(Form, "cmdConnect").Enabled)
                ' None of the refused starts may have written to the tag.
                Assert.Empty(Writes())
            End Sub)
    End Sub

    <Fact>
    Public Sub ChartLabelsAreWholeMinutesBeforeNow()
        Run(Sub(Form)
                FillServer(Form)
                Fill(Form, "tbAve", "50", "tbCycleSize", "10", "tbStepSize", "4", "tbInterval", "5", "tbCycleTime", "20", "tbCyclesPerStep", "2")
                Click(Form, "cmdConnect")
                Dim Points = Chart(Form).Series(0).Points
                ' With a 5 s interval, point 0 is 999 × 5 = 4995 s, about 83.25 minutes, before
                ' the newest, labelled -83; point 998 is 5 s back, which is 0 whole minutes.
                Assert.Equal({-83.0, 0, 0}, {0, 998, 999}.Select(Function(i) Val(Points(i).AxisLabel)))
            End Sub)
    End Sub
End Class
