' Reads raw bytes from a serial port and plots them live on a line chart, with controls to
' connect, run or stop the plot and save the shown points as CSV. The port's DataReceived handler
' reads bytes into serialreadBuffer and uses Invoke to run UpdateBuffer on the UI thread, which
' appends each byte to adcBuffer1. Every 55 ms the timer runs UpdateChart, which moves adcBuffer1
' into the chart series, clears it, trims the series to the chosen point count and applies the
' display options. The button handlers only set shared flags such as freezeBuffer, plotRunning,
' resetChart and saveChart. UpdateChart clears resetChart and saveChart when it acts on them.
Imports System
Imports System.Threading
Imports System.IO.Ports
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Public Class Form3
    Dim selectedColor As System.Drawing.Color = Color.MediumTurquoise
    Dim enabledColor As System.Drawing.Color = Color.Beige
    Dim disabledColor As System.Drawing.Color = Color.LightGray
    Dim recvStr As String = ""
    Dim trnsmtStr As String = ""
    Dim selectedFolderPath As String = "C:\Windows\Temp"
    Dim recvChar As Char = Chr(0)
    Dim testCount As Integer = 0

    ' Define a buffer 
    Dim adcBuffer1 As New List(Of Double)
    Dim adcBuffer2 As New List(Of Double)
    Dim currentBuffer As List(Of Double) = adcBuffer1 'Reference to adcBuffer1
    ReadOnly adcBufferCapacity As Integer = 100 'threshold for buffer size
    Dim bufferSizeCounter As Integer = 0 'serial byte counter for each buffer capacity checking
    Dim displayCount As Integer = 0

    Dim countTest As UInteger = 0
    Dim chartSeries As New Series

    Dim dataPoints As UInteger = 5000   'for x axis
    Dim plotRunning As Boolean = True 'display btn status
    Dim saveChart As Boolean = False
    Dim resetChart As Boolean = False
    Dim freezeBuffer As Boolean = False
    Dim invokedRunning As Boolean = False
    Dim folderSelected As Boolean = False

    Dim bufferSize As Integer = 1024
    ''' <summary>
    ''' Must hold at least bufferSize bytes, because the Read call asks for up to bufferSize bytes
    ''' starting at index 0.
    ''' </summary>
    Dim serialreadBuffer As Byte() = New Byte(bufferSize - 1) {}
    Dim dataBuffer() As Byte = New Byte(5) {}
    ''' <summary>
    ''' Written by the DataReceived handler and read by UpdateBuffer, so UpdateBuffer copies only
    ''' the bytes from the latest Read.
    ''' </summary>
    Dim bytesRead As Integer

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Turns off the runtime check that throws when a control is accessed from a thread other
        ' than the one that created it.
        Control.CheckForIllegalCrossThreadCalls = False

        plotconBtn.Text = "Connect"
        plotconBtn.BackColor = enabledColor

        ' Defaults are chosen by index into each combo box's item list, so reordering those items
        ' changes these defaults.
        baudselectBox.SelectedIndex = 5
        xPointsBox.SelectedIndex = 6
        linewidthBox.SelectedIndex = 1
        xgridCheck.Checked = True
        ygridCheck.Checked = True

        btnRunStop.Text = "RUN"
        btnRunStop.BackColor = disabledColor
        ' Run/Stop and Save stay disabled until plotconBtn_Click opens a port.
        btnRunStop.Enabled = False

        btnchartSave.Text = "SAVE"
        btnchartSave.BackColor = disabledColor
        btnchartSave.Enabled = False

        freezeBuffer = False
        invokedRunning = False

        InitializeChart()

        'Start updating timer (55ms)
        updateTimer.Interval = 55
        ' UpdateChart is attached here and detached only when a close is confirmed in
        ' Form3_FormClosing.
        AddHandler updateTimer.Tick, AddressOf UpdateChart
        updateTimer.Start()

        ListPorts()
    End Sub
    Private Sub refreshBtn_Click(sender As Object, e As EventArgs) Handles refreshBtn.Click
        ListPorts()
    End Sub
    Private Sub ListPorts()
        plotcomSelect.Items.Clear()
        Try
            Dim portName As String
            For Each portName In System.IO.Ports.SerialPort.GetPortNames()
                plotcomSelect.Items.Add(portName)
            Next portName
            ' With no ports the list is empty, so index 0 is out of range; the exception lands in
            ' the catch and the message is shown.
            plotcomSelect.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("No Port found")
        End Try
    End Sub
    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' Collect data here
        Try
            ' Runs on the serial port's event thread and returns however many bytes were
            ' available, up to bufferSize. On failure bytesRead is 0, so UpdateBuffer adds
            ' nothing.
            bytesRead = SerialPort1.Read(serialreadBuffer, 0, bufferSize)
        Catch ex As Exception
            bytesRead = 0
            MsgBox("Error 05")
        End Try
        ' While frozen the bytes are still read, which drains the port, but they are thrown away.
        If Not (freezeBuffer) Then
            invokedRunning = True
            ' Invoke blocks until UpdateBuffer finishes on the UI thread. invokedRunning stays
            ' True for that time, and the disconnect and closing code loop on it.
            Invoke(Sub() UpdateBuffer())
        End If
        invokedRunning = False
    End Sub
    Private Sub UpdateBuffer()
        For i As Integer = 0 To (bytesRead - 1)
            ' Each byte becomes one Y value from 0 to 255, the same range InitializeChart sets on
            ' the Y axis.
            adcBuffer1.Add(serialreadBuffer(i))
        Next i
    End Sub
    Private Sub InitializeChart()
        ' Clear existing series
        Chart1.Series.Clear()

        ' Create a new series
        Dim dataSeries As New Series("DataSeries")
        dataSeries.ChartType = SeriesChartType.Line  ' Use "Line" for a line chart
        dataSeries.BorderWidth = 3  ' Set the line width
        dataSeries.MarkerSize = 10  ' Set the marker size
        Chart1.Series.Add(dataSeries)

        ' Clear existing legends
        Chart1.Legends.Clear()

        ' Set custom properties of the chart area
        With Chart1.ChartAreas(0)
            .BackColor = Color.WhiteSmoke
            .AxisX.LineWidth = 1
            .AxisY.LineWidth = 1
            .AxisX.MajorGrid.LineColor = Color.Coral
            .AxisY.MajorGrid.LineColor = Color.Coral
            ' With Auto off, these values are percentages of the chart area: the plot fills 90%
            ' and is offset 5% from the left and top.
            .InnerPlotPosition.Auto = False
            .InnerPlotPosition.Width = 90
            .InnerPlotPosition.Height = 90
            .InnerPlotPosition.X = 5
            .InnerPlotPosition.Y = 5
            .AxisY.Minimum = 0      'min ADC-bit count 
            .AxisY.Maximum = 255    'max ADC-bit count 
        End With
    End Sub
    Private Sub UpdateChart(sender As Object, e As EventArgs)
        ' The selected item is parsed as a number, for example "1000" gives 1000. That value
        ' limits the series length and sets the X axis maximum below.
        dataPoints = Convert.ToInt16(xPointsBox.SelectedItem)
        If dataPoints > 200 Then
            ' Unchecking before disabling means a spline cannot stay active above 200 points. The
            ' same rule applies to point labels above 50 points.
            splineCheck.Checked = False
            splineCheck.Enabled = False
        Else
            splineCheck.Enabled = True
        End If

        If dataPoints > 50 Then
            datapointCheck.Checked = False
            datapointCheck.Enabled = False
        Else
            datapointCheck.Enabled = True
        End If


        ' Update the chart with the data from your buffer
        Dim dataSeries As Series = Chart1.Series("DataSeries")

        If plotRunning Then
            For Each value In adcBuffer1
                dataSeries.Points.AddY(value)  ' Assuming the buffer contains Y-values 
            Next
        End If

        ' The buffer is emptied even when plotRunning is False, so any samples queued then are
        ' dropped, not shown later.
        adcBuffer1.Clear()

        If splineCheck.Checked = True Then
            dataSeries.ChartType = SeriesChartType.Spline
        Else
            dataSeries.ChartType = SeriesChartType.Line
        End If

        If datapointCheck.Checked = True Then
            dataSeries.IsValueShownAsLabel = True
            dataSeries.MarkerStyle = MarkerStyle.Diamond
        Else
            dataSeries.IsValueShownAsLabel = False
            dataSeries.MarkerStyle = MarkerStyle.None
        End If

        ' Limit the number of data points to avoid memory issues
        While dataSeries.Points.Count > dataPoints
            dataSeries.Points.RemoveAt(0)
        End While

        ' chart reset
        If resetChart Then
            resetChart = False
            dataSeries.Points.Clear()
        End If
        ' chart save
        If saveChart Then
            ' Cleared before the save because the folder dialog and message boxes are modal. Timer
            ' ticks can still run while they are open and would otherwise start a second save.
            saveChart = False
            Dim currentTime As DateTime = DateTime.Now
            SaveChartDataToCSV(dataSeries.Points, "chart_data_" & currentTime.ToString("yyyyMMdd_HHmmss") & ".csv")
        End If


        ' Line width is read back from the combo box on every tick, so a change shows within one
        ' timer interval.
        dataSeries.BorderWidth = Convert.ToUInt16(linewidthBox.SelectedItem)

        With Chart1.ChartAreas(0)
            .AxisX.Maximum = dataPoints

            'set grids
            If xgridCheck.Checked = True Then
                .AxisX.MajorGrid.Enabled = True
            Else
                .AxisX.MajorGrid.Enabled = False
            End If
            If ygridCheck.Checked = True Then
                .AxisY.MajorGrid.Enabled = True
            Else
                .AxisY.MajorGrid.Enabled = False
            End If
        End With

        ' Adjust chart settings as needed
        Chart1.ResetAutoValues()
    End Sub

    ''' <summary>
    ''' The folder is asked for only on the first save. If the user cancels, nothing is written and
    ''' the prompt appears again next time. Each point is written as one Y value per line under the
    ''' header line.
    ''' </summary>
    Private Sub SaveChartDataToCSV(points As DataPointCollection, fileName As String)
        ' Choose File To Save ...
        Dim folderBrowser As New FolderBrowserDialog()
        ' Show the folder browser dialog
        If folderSelected = False Then
            If folderBrowser.ShowDialog() = DialogResult.OK Then
                ' Get the selected folder path
                selectedFolderPath = folderBrowser.SelectedPath
                folderSelected = True
            End If
        End If

        If folderSelected = True Then
            Try
                Using writer As New System.IO.StreamWriter(selectedFolderPath & "\" & fileName)
                    ' Write the header of the Y values
                    writer.WriteLine("Y-Data")

                    ' Write the data points
                    For Each point As DataPoint In points
                        writer.WriteLine(point.YValues(0).ToString())
                    Next
                End Using

                MessageBox.Show("Chart data saved to CSV file successfully.")
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message)
            End Try
        Else
            MessageBox.Show("Select Destination Folder...")
        End If
    End Sub


    Private Sub Form3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Perform actions when the form is closing
        freezeBuffer = True

        While invokedRunning = True
            MessageBox.Show("Plotting Freezed")
        End While

        ' Show a confirmation dialog if needed
        Dim result As DialogResult = MessageBox.Show("Close Plotter Window?", "Close", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then
            ' Close the form if the user clicks Yes

            If SerialPort1.IsOpen Then
                Try
                    SerialPort1.Close()
                Catch ex As Exception
                    MessageBox.Show("SerialPort Closing Error")
                End Try
            End If
            updateTimer.Stop()
            RemoveHandler updateTimer.Tick, AddressOf UpdateChart
        Else
            ' Cancelling keeps the form open and lets incoming data reach the buffer again.
            e.Cancel = True
            freezeBuffer = False
        End If
    End Sub

    ''' <summary>
    ''' Stopping freezes the buffer and enables Save, so the saved points stay fixed. Running again
    ''' sets resetChart so the next tick starts from an empty chart.
    ''' </summary>
    Private Sub btnRunStop_Click(sender As Object, e As EventArgs) Handles btnRunStop.Click
        ' Perform actions when the btnRunStop is clicked
        If btnRunStop.Text = "STOP" Then
            btnRunStop.Text = "RUN"
            btnRunStop.BackColor = enabledColor
            plotRunning = False
            btnchartSave.Enabled = True
            btnchartSave.BackColor = enabledColor
            freezeBuffer = True
        Else
            btnRunStop.Text = "STOP"
            btnRunStop.BackColor = selectedColor
            plotRunning = True
            btnchartSave.Enabled = False
            btnchartSave.BackColor = disabledColor
            'chart reset
            resetChart = True
            'buffer update continued
            freezeBuffer = False
        End If
    End Sub

    Private Sub btnchartSave_Click(sender As Object, e As EventArgs) Handles btnchartSave.Click
        ' Perform actions when the btnchartSave is clicked
        saveChart = True
    End Sub

    Private Sub plotconBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plotconBtn.Click
        If plotconBtn.Text = "Connect" Then
            Try
                ' If nothing is selected, SelectedItem is Nothing and ToString throws, so the
                ' handler exits before changing any port settings.
                SerialPort1.PortName = plotcomSelect.SelectedItem.ToString
            Catch ex As Exception
                MsgBox("No COM port selected")
                Exit Sub
            End Try 'select port error
            SerialPort1.BaudRate = CInt(baudselectBox.SelectedItem)
            ' The port uses 8 data bits, no parity and one stop bit at the selected baud rate.
            SerialPort1.Parity = Parity.None
            SerialPort1.StopBits = StopBits.One
            SerialPort1.DataBits = 8
            Try
                SerialPort1.Open()
                plotconBtn.Text = "Disconnect"
                plotconBtn.BackColor = selectedColor

                freezeBuffer = False
                ' A successful open goes straight into the running state, so the Run/Stop button
                ' shows STOP.
                plotRunning = True

                btnRunStop.Enabled = True
                btnRunStop.Text = "STOP"
                btnRunStop.BackColor = selectedColor

            Catch ex As Exception
                MsgBox("Port Open Attempt Failed")
            End Try

        Else
            ' Freezes before closing so the data handler stops calling Invoke, then waits while an
            ' Invoke is still running.
            freezeBuffer = True

            While invokedRunning = True
                MsgBox("Plotting Freezed")
            End While

            Try
                SerialPort1.Close()
            Catch ex As Exception
                MsgBox("Port Close Attempt Failed")
            End Try
            plotconBtn.Text = "Connect"
            plotconBtn.BackColor = enabledColor

            invokedRunning = False

            btnRunStop.Enabled = False
            btnRunStop.Text = "RUN"
            btnRunStop.BackColor = disabledColor

            btnchartSave.Enabled = False
            btnchartSave.BackColor = disabledColor

        End If
    End Sub


End Class
