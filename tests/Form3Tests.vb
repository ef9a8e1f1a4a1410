Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Xunit

' Drives Form3 as a user does, under Xvfb, with a socat pseudo-terminal pair as the serial device.
Public Class Form3Tests
    ''' <summary>
    ''' The name must match one of the /dev patterns the port list is built from (ttyUSB* here) or
    ''' the form never lists it, and Device creates its socat link at exactly this path.
    ''' </summary>
    Const TestPort As String = "/dev/ttyUSB9"

    <Fact>
    Sub StartShowsTheDefaults()
        ' The device exists before the form opens, so the port list built at startup already holds
        ' TestPort and it is the first entry.
        Using device As New Device(TestPort)
            WithForm(Sub(form)
                Assert.Equal("Serial Plotter", form.Text)
                Assert.Equal("115200", form.baudselectBox.Text)
                Assert.Equal("1000", form.xPointsBox.Text)
                Assert.Equal("2", form.linewidthBox.Text)
                Assert.True(form.xgridCheck.Checked AndAlso form.ygridCheck.Checked)
                Assert.Equal("Connect", form.plotconBtn.Text)
                Assert.Equal({"RUN", "SAVE"}, {form.btnRunStop.Text, form.btnchartSave.Text})
                Assert.False(form.btnRunStop.Enabled OrElse form.btnchartSave.Enabled)
                Assert.Contains(TestPort, Ports(form))
                Assert.Equal(0, form.plotcomSelect.SelectedIndex)
            End Sub)
        End Using
    End Sub

    <Fact>
    Sub RefreshListsADeviceStartedLater()
        WithForm(Sub(form)
            ' Here the link appears only after the form has built its list, so the port shows up
            ' only once Refresh is pressed.
            Using device As New Device(TestPort)
                Assert.DoesNotContain(TestPort, Ports(form))
                form.refreshBtn.PerformClick()
                Assert.Contains(TestPort, Ports(form))
                Assert.Equal(0, form.plotcomSelect.SelectedIndex)
            End Using
        End Sub)
    End Sub

    <Fact>
    Sub ConnectOpensTheSelectedPortAtTheSelectedBaud()
        Using device As New Device(TestPort)
            WithForm(Sub(form)
                form.baudselectBox.SelectedItem = "57600"
                Connect(form)
                Assert.True(form.SerialPort1.IsOpen)
                Assert.Equal(TestPort, form.SerialPort1.PortName)
                Assert.Equal(57600, form.SerialPort1.BaudRate)
                Assert.Equal("Disconnect", form.plotconBtn.Text)
                Assert.Equal("STOP", form.btnRunStop.Text)
                Assert.True(form.btnRunStop.Enabled)
            End Sub)
        End Using
    End Sub

    <Fact>
    Sub ConnectReportsNoSelectionAndAPortThatCantOpen()
        WithForm(Sub(form)
            ' Clearing the selection makes Connect show the "No COM port selected" box, answered
            ' with OK.
            form.plotcomSelect.SelectedIndex = -1
            Using answers As New Answerer("OK")
                form.plotconBtn.PerformClick()
                Assert.Equal({"No COM port selected"}, answers.Messages)
            End Using
            ' Disposing the device right after Refresh leaves TestPort listed but deletes its
            ' link, so the next Connect cannot open it and must report failure and leave the
            ' buttons unchanged.
            Using device As New Device(TestPort)
                form.refreshBtn.PerformClick()
            End Using
            form.plotcomSelect.SelectedItem = TestPort
            Using answers As New Answerer("OK")
                form.plotconBtn.PerformClick()
                Assert.Equal({"Port Open Attempt Failed"}, answers.Messages)
            End Using
            Assert.Equal("Connect", form.plotconBtn.Text)
            Assert.False(form.btnRunStop.Enabled)
        End Sub)
    End Sub

    <Fact>
    Sub LivePlotShowsEachByteNewestLast()
        Using device As New Device(TestPort)
            WithForm(Sub(form)
                Connect(form)
                ' Each byte is one plotted value, so three bytes give three points in arrival
                ' order.
                device.Send(10, 200, 30)
                Pump(Function() Plotted(form).Length >= 3)
                Assert.Equal({10.0, 200.0, 30.0}, Plotted(form))
            End Sub)
        End Using
    End Sub

    <Fact>
    Sub PlotSettingsReachTheChartAndLockSplineAndDataPoints()
        Using device As New Device(TestPort)
            WithForm(Sub(form)
                Connect(form)
                ' Sends the values 1 to 30; with the window then set to 20 points only the newest
                ' 20 remain, so 11 through 30 are expected and the X axis ends at 20.
                device.Send(Enumerable.Range(1, 30).Select(Function(i) CByte(i)).ToArray())
                Pump(Function() Plotted(form).Length = 30)
                form.xPointsBox.SelectedItem = "20"
                form.linewidthBox.SelectedItem = "5"
                form.splineCheck.Checked = True
                form.datapointCheck.Checked = True
                form.xgridCheck.Checked = False
                ' Pump without a condition runs for about 300 ms so the form's timer can apply the
                ' new settings.
                Pump()
                Dim series As Series = form.Chart1.Series("DataSeries")
                Dim area As ChartArea = form.Chart1.ChartAreas(0)
                Assert.Equal(Enumerable.Range(11, 20).Select(Function(i) CDbl(i)), Plotted(form))
                Assert.Equal(20.0, area.AxisX.Maximum)
                Assert.Equal(5, series.BorderWidth)
                Assert.Equal(SeriesChartType.Spline, series.ChartType)
                Assert.Equal(MarkerStyle.Diamond, series.MarkerStyle)
                Assert.True(series.IsValueShownAsLabel)
                Assert.False(area.AxisX.MajorGrid.Enabled)
                Assert.True(area.AxisY.MajorGrid.Enabled)

                ' At 100 points spline must stay on and usable, while data points are switched off
                ' and disabled, which removes the diamond markers and the value labels.
                form.xPointsBox.SelectedItem = "100"
                Pump()
                Assert.True(form.splineCheck.Checked AndAlso form.splineCheck.Enabled)
                Assert.False(form.datapointCheck.Checked OrElse form.datapointCheck.Enabled)
                Assert.Equal(MarkerStyle.None, series.MarkerStyle)
                Assert.False(series.IsValueShownAsLabel)

                ' At 500 points spline is switched off and disabled too, and the series falls back
                ' to plain lines.
                form.xPointsBox.SelectedItem = "500"
                Pump()
                Assert.False(form.splineCheck.Checked OrElse form.splineCheck.Enabled)
                Assert.Equal(SeriesChartType.Line, series.ChartType)
            End Sub)
        End Using
    End Sub

    <Fact>
    Sub StopFreezesAndDropsBytesRunClearsAndPlotsAgain()
        Using device As New Device(TestPort)
            WithForm(Sub(form)
                Connect(form)
                device.Send(1, 2)
                Pump(Function() Plotted(form).Length = 2)
                form.btnRunStop.PerformClick()
                Assert.Equal("RUN", form.btnRunStop.Text)
                Assert.True(form.btnchartSave.Enabled)
                ' Bytes sent while stopped must be dropped, not queued, so the plot still shows
                ' only 1 and 2 after the pause.
                device.Send(3, 4)
                Pump()
                Assert.Equal({1.0, 2.0}, Plotted(form))

                ' Pressing RUN again must first empty the chart, so the later byte 5 is the only
                ' point.
                form.btnRunStop.PerformClick()
                Assert.Equal("STOP", form.btnRunStop.Text)
                Assert.False(form.btnchartSave.Enabled)
                Pump(Function() Plotted(form).Length = 0)
                device.Send(5)
                Pump(Function() Plotted(form).Length > 0)
                Assert.Equal({5.0}, Plotted(form))
            End Sub)
        End Using
    End Sub

    <Fact>
    Sub SaveWritesTheStoppedPlotIntoTheChosenFolder()
        ' The dialog is answered with "Personal", so the file is expected in the user's personal
        ' folder.
        Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Using device As New Device(TestPort)
            WithForm(Sub(form)
                Connect(form)
                device.Send(10, 200, 30)
                Pump(Function() Plotted(form).Length = 3)
                form.btnRunStop.PerformClick()
                ' Cancelling the folder dialog must produce the "Select Destination Folder..."
                ' message; only the message box is recorded, since the folder dialog has no
                ' msgbox_text field.
                Using answers As New Answerer("Cancel", "OK")
                    form.btnchartSave.PerformClick()
                    Pump(Function() answers.Messages.Count = 1)
                    Assert.Equal({"Select Destination Folder..."}, answers.Messages)
                End Using

                ' Snapshot of files already there, so the Except below finds the one new file;
                ' Single fails if the save wrote none or several.
                Dim before As String() = Directory.GetFiles(folder, "chart_data_*.csv")
                Using answers As New Answerer("Personal", "OK")
                    form.btnchartSave.PerformClick()
                    Pump(Function() answers.Messages.Count = 1)
                    Assert.Equal({"Chart data saved to CSV file successfully."}, answers.Messages)
                End Using
                Dim saved As String = Directory.GetFiles(folder, "chart_data_*.csv").Except(before).Single()
                Dim lines As String() = File.ReadAllLines(saved)
                ' Deleted before the asserts so a failing check does not leave the file behind.
                File.Delete(saved)
                ' The name holds eight digits, an underscore and six digits after chart_data_.
                Assert.Matches("/chart_data_\d{8}_\d{6}\.csv$", saved)
                ' A header line, then one line per plotted value in plot order.
                Assert.Equal({"Y-Data", "10", "200", "30"}, lines)
            End Sub)
        End Using
    End Sub

    <Fact>
    Sub DisconnectClosesThePortAndConnectWorksAgain()
        Using device As New Device(TestPort)
            WithForm(Sub(form)
                Connect(form)
                ' The same button disconnects, which must close the port and put RUN/SAVE back to
                ' disabled.
                form.plotconBtn.PerformClick()
                Assert.False(form.SerialPort1.IsOpen)
                Assert.Equal("Connect", form.plotconBtn.Text)
                Assert.Equal("RUN", form.btnRunStop.Text)
                Assert.False(form.btnRunStop.Enabled OrElse form.btnchartSave.Enabled)

                Connect(form)
                device.Send(7)
                Pump(Function() Plotted(form).Length > 0)
                Assert.Equal({7.0}, Plotted(form))
            End Sub)
        End Using
    End Sub

    <Fact>
    Sub ClosingAsksNoKeepsCollectingYesClosesThePort()
        Using device As New Device(TestPort)
            WithForm(Sub(form)
                Connect(form)
                ' Answering No to the close prompt must keep the window open and the port still
                ' receiving.
                Using answers As New Answerer("No")
                    form.Close()
                    Assert.Equal({"Close Plotter Window?"}, answers.Messages)
                End Using
                Assert.True(form.Visible AndAlso form.SerialPort1.IsOpen)
                device.Send(9)
                Pump(Function() Plotted(form).Length > 0)
                Assert.Equal({9.0}, Plotted(form))

                ' Yes must dispose the form and close the port.
                Using New Answerer("Yes")
                    form.Close()
                End Using
                Assert.True(form.IsDisposed)
                Assert.False(form.SerialPort1.IsOpen)
            End Sub)
        End Using
    End Sub

    ' Opens Form3 as the program does, runs the test on it, and closes it with "Yes".
    Private Shared Sub WithForm(test As Action(Of Form3))
        Dim form As New Form3()
        form.Show()
        Try
            test(form)
        Finally
            ' A test that already closed the form is skipped here; otherwise the close prompt is
            ' answered Yes so it does not block the run.
            If Not form.IsDisposed Then
                Using New Answerer("Yes")
                    form.Close()
                End Using
            End If
        End Try
    End Sub

    Private Shared Sub Connect(form As Form3)
        ' Setting SelectedItem selects nothing unless TestPort is in the list, and Connect then
        ' works on whatever is selected.
        form.plotcomSelect.SelectedItem = TestPort
        form.plotconBtn.PerformClick()
    End Sub

    Private Shared Function Ports(form As Form3) As String()
        Return form.plotcomSelect.Items.Cast(Of String)().ToArray()
    End Function

    Private Shared Function Plotted(form As Form3) As Double()
        ' The series is looked up by its name, which throws if no series is called DataSeries;
        ' only the first Y value of each point is read.
        Return form.Chart1.Series("DataSeries").Points.Select(Function(p) p.YValues(0)).ToArray()
    End Function

    ' Lets the window run (its timer, the serial thread's Invoke) until done holds, or for a few ticks.
    Private Shared Sub Pump(Optional done As Func(Of Boolean) = Nothing)
        ' With no condition it stops after about 300 ms; with one it stops as soon as done is true
        ' or after 5 s, without failing, so a timeout shows up only as a failed assert afterwards.
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop Until If(done Is Nothing, watch.ElapsedMilliseconds > 300, done() OrElse watch.ElapsedMilliseconds > 5000)
    End Sub

    ' The stand-in device: a socat pseudo-terminal pair, one side at port for the program, bytes sent into the other.
    Private Class Device
        Implements IDisposable
        Private ReadOnly port As String
        ''' <summary>
        ''' A fixed path, so only one Device can exist at a time.
        ''' </summary>
        Private ReadOnly input As String = Path.Combine(Path.GetTempPath(), "serial-plotter-test-device")
        Private ReadOnly socat As Process

        Public Sub New(port As String)
            Me.port = port
            ' Two raw pseudo-terminals with echo off, linked at the port path and at the input
            ' path, so bytes written to one side come out at the other unchanged.
            socat = Process.Start("socat", "pty,raw,echo=0,link=" & port & " pty,raw,echo=0,link=" & input)
            ' socat creates the links some time after it starts, so this waits up to 5 s for both.
            Pump(Function() File.Exists(port) AndAlso File.Exists(input))
        End Sub

        Public Sub Send(ParamArray bytes As Byte())
            ' Opened afresh for each send; the bytes travel through the pty pair to the side the
            ' program has open.
            Using stream As New FileStream(input, FileMode.Open, FileAccess.Write)
                stream.Write(bytes, 0, bytes.Length)
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' socat is stopped and awaited before the links are deleted; File.Delete does not
            ' throw if a link is already gone.
            socat.Kill()
            socat.WaitForExit()
            File.Delete(port)
            File.Delete(input)
        End Sub
    End Class

    ' Answers the dialogs that open while it lives, in turn: it presses the button named, or for the
    ' folder dialog selects the folder named and presses OK. It keeps each message box's text.
    Private Class Answerer
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        Private ReadOnly answers As Queue(Of String)
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, including inside the message loop of a
        ''' modal dialog, so it can answer a dialog that PerformClick is blocked on; it runs from
        ''' construction.
        ''' </summary>
        Private WithEvents clock As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}

        Public Sub New(ParamArray answers As String())
            Me.answers = New Queue(Of String)(answers)
        End Sub

        Private Sub clock_Tick(sender As Object, e As EventArgs) Handles clock.Tick
            ' Copied to a list first, because clicking a button closes forms and changes OpenForms
            ' during the loop.
            For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
                ' Skips the plotter window and hidden forms, and does nothing once every queued
                ' answer is used.
                If TypeOf dialog Is Form3 OrElse Not dialog.Visible OrElse answers.Count = 0 Then Continue For
                ' Message box text is read from the private msgbox_text field by reflection;
                ' dialogs without that field are answered but not recorded.
                Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(dialog)))
                Dim answer As String = answers.Dequeue()
                ' A TreeView marks the folder dialog: its answer names a child of the first root
                ' node, which is selected before OK is pressed, while "Cancel" presses Cancel
                ' instead.
                Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().FirstOrDefault()
                If tree IsNot Nothing AndAlso answer <> "Cancel" Then
                    tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(node) node.Text = answer)
                    answer = "OK"
                End If
                ' First throws if the dialog has no button with that text.
                dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = answer).PerformClick()
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stops the timer, so answers still queued are never used.
            clock.Dispose()
        End Sub
    End Class
End Class
