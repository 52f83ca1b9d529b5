''' <summary>
''' Runs the built Sys.exe under mono as a user does, through the stand-in in stubs/, which the
''' README's test command puts on LD_LIBRARY_PATH.
''' </summary>
Public Class MainTests

    ''' <summary>
    ''' Starts the program, lets talk type at it while it runs, waits for it to end and returns
    ''' the lines it printed.
    ''' </summary>
    Private Shared Function Run(ByVal talk As Action(Of IO.StreamWriter, List(Of String)), ByRef exitCode As Integer) As List(Of String)
        Dim output As New List(Of String)
        ' The assembly path is quoted so that a path with spaces still reaches mono as one
        ' argument.
        Dim psi As New ProcessStartInfo("mono", """" & GetType(Module1).Assembly.Location & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Try
                AddHandler p.OutputDataReceived,
                    Sub(sender, e)
                        If e.Data IsNot Nothing Then
                            SyncLock output
                                output.Add(e.Data)
                            End SyncLock
                        End If
                    End Sub
                ' Reading starts before talk runs because talk polls the printed lines. Lines
                ' arrive on another thread, so every access to output takes a SyncLock.
                p.BeginOutputReadLine()
                talk(p.StandardInput, output)
                Assert.True(p.WaitForExit(30000))
                ' The timed wait can return before the last asynchronous output events arrive. The
                ' untimed wait also waits for the redirected output to finish.
                p.WaitForExit()
                exitCode = p.ExitCode
            Finally
                ' If an assert fails, the process is killed so that it does not outlive the test.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Return output
    End Function

    Private Shared Function Acquired(ByVal output As List(Of String)) As List(Of ULong)
        SyncLock output
            ' 22 is the length of "nSampsPerChanAcquired=", so the rest of the line is parsed as
            ' the count.
            Return output.Where(Function(l) l.StartsWith("nSampsPerChanAcquired=")) _
                         .Select(Function(l) ULong.Parse(l.Substring(22))).ToList()
        End SyncLock
    End Function

    <Fact>
    Public Sub OutputsUntilAKeyIsPressed()
        Dim exitCode As Integer = -1
        Dim output As List(Of String) = Run(
            Sub(input, printed)
                input.WriteLine("127.0.0.1")
                input.Flush()
                Dim deadline As Date = Date.Now.AddSeconds(30)
                ' Waits for at least five counts, but gives up after 30 s.
                Do While Acquired(printed).Count < 5 AndAlso Date.Now < deadline
                    Threading.Thread.Sleep(50)
                Loop
                ' Any key press should end the output loop.
                input.Write("x")
                input.Flush()
            End Sub, exitCode)
        Assert.Equal(0, exitCode)
        Assert.DoesNotContain(output, Function(l) l.Contains("Error"))
        Dim counts As List(Of ULong) = Acquired(output)
        Assert.True(counts.Count >= 5)
        ' The counts must never decrease.
        Assert.Equal(counts.OrderBy(Function(n) n), counts)
        Assert.True(counts.Last() > counts.First())
    End Sub

    <Fact>
    Public Sub EmptyAddressReportsDevCreateError()
        Dim exitCode As Integer = -1
        Dim output As List(Of String) = Run(
            Sub(input, printed)
                ' An empty line stands for the address, and closing input sends no more keys.
                input.WriteLine()
                input.Close()
            End Sub, exitCode)
        Assert.Contains("DEV_Create Error", output)
    End Sub

End Class
