' Shows the packet rate of each active transport stream PID as a ZedGraph bar chart. Loading draws
' an empty chart and starts the background worker through the refresh button handler. The worker
' turns on TS statistics and starts the stream if the PID filter is not working. It then
' repeatedly resets the counters, samples for three seconds, builds labels and per-second rates
' and redraws through Invoke. The button toggles the worker, closing the form cancels it, and
' hovering a bar shows its bit rate.
Imports ZedGraph

Public Class fPIDs
    Dim lastKey As Keys
    Dim MaxPeak As Double = -100
    ''' <summary>
    ''' Escape closes the form and returns True so the key goes no further; other keys are recorded
    ''' and passed on.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean 'NO FUNCIONA CON PREVIEW
        If keyData = Keys.Escape Then
            Me.Close()
            Return True
        End If
        lastKey = keyData
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub fPIDs_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' CancelAsync only requests a stop; the worker sees it at its next CancellationPending
        ' check, up to about three seconds later.
        work_timer.CancelAsync()
    End Sub
    ''' <summary>
    ''' The labels of the round the worker is sampling; each drawn round keeps its own in the chart.
    ''' </summary>
    Dim PIDs(-1) As String
    Private Sub fPIDs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim NoPIDs(-1) As String
        ' One zero element, so the first chart has a single empty bar and no labels.
        Dim NoSpeed(0) As Double
        SetGraphConfig(graphRF, NoPIDs, NoSpeed, "Test")
        ' Starts sampling right away, or shows the message for non-Pro users.
        Call btnRefresh_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the chart from scratch: it clears all curves, then adds one bar curve whose values
    ''' come from Speed and whose X labels come from PIDs. Callers on the worker thread reach it
    ''' through Invoke, and any error is passed to D.
    ''' </summary>
    Sub SetGraphConfig(ByVal zgc As ZedGraphControl, ByVal PIDs() As String, ByVal Speed() As Double, ByVal title As String)
        Try
            zgc.GraphPane.CurveList.Clear() 'Clear Graph
            With zgc.GraphPane
                .Title.Text = title
                .Title.FontSpec.Size = 10
                With .XAxis
                    .Title.Text = "PID (DEC)"
                    .Title.FontSpec.Size = 8
                    ' With a text axis, bar i sits at ordinal X = i + 1, which the tooltip handler
                    ' undoes by subtracting 1.
                    .Scale.TextLabels = PIDs
                    .Type = ZedGraph.AxisType.Text
                    .MajorTic.IsBetweenLabels = False
                    .MajorGrid.IsVisible = False
                    .Scale.IsPreventLabelOverlap = True
                    ' Labels are drawn vertically, and overlapping ones are skipped rather than
                    ' crowded.
                    .Scale.FontSpec.Angle = 90
                    .Scale.MajorStepAuto = False
                    .Scale.MinorStepAuto = True
                End With
                With .YAxis
                    .Title.Text = "Speed (pkt/s)"
                    .Title.FontSpec.Size = 9
                    .Scale.FontSpec.Size = 6
                    .MajorGrid.IsVisible = True
                End With
                ' Passing Nothing for X lets ZedGraph number the bars 1 to n; the lime color is
                ' replaced by the gradient fill set next.
                Dim _Speed As BarItem = .AddBar("Curve 1", Nothing, Speed, Color.Lime)
                _Speed.Bar.Border.IsVisible = True
                _Speed.Bar.Fill = New Fill(Color.Red, Color.Black, 90)
                .Chart.Fill = New Fill(Color.Black, Color.Gray, 90)
                .Legend.IsVisible = False
                ' AxisChange recalculates the axis ranges for the new data and must run before
                ' Refresh.
                .AxisChange()
            End With
            zgc.Refresh()
        Catch ex As Exception
            D(Err.Description, DebugType.ShowError, 0)
        End Try
    End Sub

    Sub CreateGraphRF(ByVal zgc As ZedGraphControl, ByVal StartFrec As Double, ByVal StopFrec As Double, ByVal Pol As String, ByVal lineColor As Color, ByVal Title As String)
    End Sub
    Sub UpdateGraph(ByVal zgc As ZedGraphControl, ByVal y As Double, ByVal x As Double, ByVal Pol As String, ByVal CreateNewCurve As Boolean, Optional ByVal IsLoop As Boolean = False, Optional ByVal ShowRefreshLine As Boolean = False)
    End Sub


    Private Sub work_timer_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles work_timer.DoWork
        ' The cross-thread check is turned off; the chart itself is changed through Invoke below.
        Control.CheckForIllegalCrossThreadCalls = False
        ' Statistics are switched on before the stream starts so that counting is active from the
        ' first packet.
        TS.StatsFLAG = True
        If SD.SIGNAL.IsPIDFilterWorking = False Then
            TS.StartStream(True)
        End If
        ' Checked again after the start attempt; if the filter still isn't working, the worker
        ' only shows the no-data message and ends.
        If SD.SIGNAL.IsPIDFilterWorking Then
            Me.Invoke(Sub()
                          graphRF.GraphPane.Title.Text = "Gathering data. Please wait ..."
                          graphRF.Refresh()
                      End Sub)
            Do While Not work_timer.CancellationPending
                Threading.Thread.Sleep(100)

                ' Resets all counters for this round.
                ReDim TS.MyPIDS_Stats(RO.FULL_TS_PID)
                ' The three-second window is why the counts are divided by 3 below.
                Threading.Thread.Sleep(3000)
                Dim Speed(0) As Double
                ReDim PIDs(-1)
                Dim activeCount As Integer = 0
                Dim pid As Integer = 0
                Dim scrambledCount As Integer = 0
                ' Reads the array that was allocated above, after the window has filled it.
                Dim PIDs_Stats() As PID_STATS_STRC = TS.MyPIDS_Stats
                For pid = 0 To RO.FULL_TS_PID
                    ' Only PIDs that received packets become bars; a " *" label marks those with a
                    ' nonzero enc counter.
                    If PIDs_Stats(pid).pkts >= 1 Then
                        ReDim Preserve PIDs(activeCount)
                        If PIDs_Stats(pid).enc >= 1 Then
                            PIDs(activeCount) = pid & " *"
                            scrambledCount += 1
                        Else
                            PIDs(activeCount) = pid
                        End If
                        ReDim Preserve Speed(activeCount)
                        ' E.g. 300 packets in the window gives 100 pkt/s.
                        Speed(activeCount) = (PIDs_Stats(pid).pkts / 3) '/3 => segundos
                        activeCount += 1
                    End If
                Next
                ' If no PID was active, Speed keeps its single zero element, so one unlabeled zero
                ' bar is drawn.
                Dim Title As String = "Stats (" & PIDs.Count & " Active PIDs / " & scrambledCount & " scrambled)"
                ' A close during the sampling window has cancelled the worker and disposed the chart.
                If Not work_timer.CancellationPending Then Me.Invoke(Sub() SetGraphConfig(graphRF, PIDs, Speed, Title))
            Loop
            TS.StatsFLAG = False

        Else
            TS.StatsFLAG = False
            Me.Invoke(Sub()
                          graphRF.GraphPane.Title.Text = "No data! Please lock a TP before use this feature!"
                          graphRF.Refresh()
                      End Sub)
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        If IsPro Then
            ' While a stop is pending, the button stays disabled until RunWorkerCompleted
            ' re-enables it.
            If work_timer.IsBusy Then
                work_timer.CancelAsync()
                btnRefresh.Enabled = False
                btnRefresh.Text = "Stopping ..."
            Else
                work_timer.RunWorkerAsync()
                btnRefresh.Text = "Stop refreshing"
            End If
        Else
            ShowMSG()
        End If
    End Sub

    Private Sub work_timer_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles work_timer.RunWorkerCompleted
        btnRefresh.Text = "Start refreshing"
        btnRefresh.Enabled = True
    End Sub

    Private Sub graphRF_Load(sender As Object, e As EventArgs) Handles graphRF.Load

    End Sub

    Private Function graphRF_PointValueEvent(sender As ZedGraphControl, pane As GraphPane, curve As CurveItem, iPt As Integer) As String Handles graphRF.PointValueEvent
        ' pktsPerSec holds the bar value, which is packets per second, so the unit thresholds below
        ' are in pkt/s.
        Dim pktsPerSec As Double = curve(iPt).Y
        Dim Result As String
        Dim rate As Double
        Dim unit As String


        If pktsPerSec <= 10 Then
            unit = "bps"
            rate = Math.Round(curve(iPt).Y * 188 * 8, 3)
        ElseIf pktsPerSec <= 500 Then
            unit = "Kbps"
            rate = Math.Round(((((curve(iPt).Y * 188) * 8) / 1024)), 3)
        Else
            unit = "Mbps"
            rate = Math.Round((((((curve(iPt).Y * 188) * 8) / 1024) / 1024)), 3) ' En mayusculas son las que se desplayan en h6880. Son Mbit/s
        End If
        ' Reads the labels the chart was drawn with, which the worker does not change; the single
        ' zero bar of a round without PIDs has none.
        If UBound(pane.XAxis.Scale.TextLabels) >= curve(iPt).X - 1 Then
            Result = "PID: " & pane.XAxis.Scale.TextLabels(curve(iPt).X - 1) & ", Speed: ~ " & rate & " " & unit
        Else
            Result = String.Empty
        End If

        Return Result
    End Function


End Class
