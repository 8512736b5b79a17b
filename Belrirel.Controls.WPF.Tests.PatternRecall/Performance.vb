' Reports how precise Stopwatch is and measures integer parsing with Parse and with TryParse, on
' valid and on invalid text. DisplayTimerProperties writes the timer source and nanoseconds per
' tick to the debug output. TimeOperations runs each of four cases with its own inner Stopwatch
' per call. Over the timed calls it tracks the minimum and maximum tick counts, the iterations
' where they occurred, a running total and an overflow count. An outer Stopwatch measures each
' case's whole run.
Imports System.Diagnostics
Imports System.Math
Imports System

Module Performance

    Public Sub DisplayTimerProperties()
        ' Display the timer frequency and resolution.
        If Stopwatch.IsHighResolution Then
            System.Diagnostics.Debug.Print("Operations timed using the system's high-resolution performance counter.")
        Else
            System.Diagnostics.Debug.Print("Operations timed using the DateTime class.")
        End If
        ' Stopwatch.Frequency is in ticks per second.
        Dim freq As Long = Stopwatch.Frequency
        ' CType rounds to the nearest whole number: a frequency of 10,000,000 gives 100 ns, and
        ' 3,579,545 gives 279.37, written as 279.
        Dim nanosecPerTick As Long = CType(1000000000.0 / freq, Long)
        System.Diagnostics.Debug.Print("Timer frequency [ms] = " & freq.ToString)
        System.Diagnostics.Debug.Print("Timer is accurate within " & nanosecPerTick.ToString & " nanoseconds")
    End Sub

    Private Sub TimeOperations()

        Const NumIterations As Integer = 10000
        Dim nanosecPerTick As Long = CType(1000000000.0 / Stopwatch.Frequency, Long)
        Dim index As Integer
        Dim operations(3) As String
        Dim val2 As Integer
        Dim total As Long
        Dim overflowCount As Long
        Dim minValue As Long
        Dim maxValue As Long
        Dim maxValueIteration As Integer
        Dim minValueIteration As Integer
        Dim testTime As Long
        Dim sw As Stopwatch
        Dim opTime As Long
        Dim count As Integer

        operations(0) = "Operation: Integer.Parse(""0"")"
        operations(1) = "Operation: Integer.TryParse(""0"")"
        operations(2) = "Operation: Integer.Parse(""a"")"
        operations(3) = "Operation: Integer.TryParse(""a"")"

        For index = 0 To 3
            total = 0
            overflowCount = 0
            maxValue = 0
            ' Starting at Long.MaxValue makes the first timed call the minimum; maxValue starts at
            ' 0 because ticks are never negative.
            minValue = Long.MaxValue
            minValueIteration = -1
            maxValueIteration = -1
            testTime = 0
            sw = Stopwatch.StartNew()
            ' 0 To NumIterations is inclusive, so there are 10,001 passes; pass 0 is a warm-up.
            For count = 0 To NumIterations
                opTime = 0
                Select Case index
                    Case 0
                        Dim swOp As Stopwatch = Stopwatch.StartNew()
                        Dim val As Integer
                        Try
                            val = Integer.Parse("0")
                        Catch ex As FormatException
                            val = 0
                        End Try
                        swOp.Stop()
                        opTime = swOp.ElapsedTicks
                    Case 1
                        Dim swOp As Stopwatch = Stopwatch.StartNew()
                        If Not Integer.TryParse("0", val2) Then
                            val2 = 0
                        End If
                        swOp.Stop()
                        opTime = swOp.ElapsedTicks
                    ' Parse("a") throws FormatException on every pass, so this case measures
                    ' throwing and catching, while case 3 only gets False back.
                    Case 2
                        Dim swOp As Stopwatch = Stopwatch.StartNew()
                        Dim val As Integer
                        Try
                            val = Integer.Parse("a")
                        Catch ex As FormatException
                            val = 0
                        End Try
                        swOp.Stop()
                        opTime = swOp.ElapsedTicks()
                    Case 3
                        Dim swOp As Stopwatch = Stopwatch.StartNew()
                        If Not Integer.TryParse("a", val2) Then
                            val2 = 0
                        End If
                        swOp.Stop()
                        opTime = swOp.ElapsedTicks
                End Select

                ' The warm-up's time is dropped and the outer watch restarts, so first-call cost
                ' is kept out of both the statistics and testTime.
                If count = 0 Then
                    sw.Reset()
                    sw.Start()
                Else
                    ' Strict comparisons keep the earliest iteration when times tie.
                    If maxValue < opTime Then
                        maxValueIteration = count
                        maxValue = opTime
                    End If

                    If minValue > opTime Then
                        minValueIteration = count
                        minValue = opTime
                    End If

                    total += opTime
                    ' total starts at 0 for each case, so it can fall below opTime only if the sum
                    ' wrapped past Long.MaxValue.
                    If total < opTime Then
                        overflowCount += 1
                    End If
                End If
            Next
            sw.Stop()
            ' Covers passes 1 to 10,000, including the bookkeeping done between calls.
            testTime = sw.ElapsedMilliseconds
        Next
    End Sub


End Module
