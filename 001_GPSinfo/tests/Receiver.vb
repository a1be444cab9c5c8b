''' <summary>
''' AquireGPS opens and writes to every serial port it finds, so the tests that call it run again in a
''' child process under stubs/gps/with-gps, which holds only the stand-in receiver sending the given
''' sentences. The test program's Main calls RunTest in that child.
''' </summary>
Public Module Receiver
    Private Inside As Boolean

    ''' <summary>
    ''' True inside the child, where the test goes on; outside, runs the test in the child and fails
    ''' with its output if it fails.
    ''' </summary>
    Public Function WithReceiver(sentences As String, <CallerMemberName> Optional test As String = Nothing) As Boolean
        If Inside Then Return True
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        File.WriteAllText(Path.Combine(folder, test & ".nmea"), sentences)
        ' This file is compiled into each test program that uses it.
        Dim exe = Path.GetFileName(Assembly.GetExecutingAssembly().Location)
        Dim info As New ProcessStartInfo("bash", $"gps/with-gps {test}.nmea mono {exe} {test}") With {
            .WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using child = Process.Start(info)
            Dim output = child.StandardOutput.ReadToEndAsync()
            Dim errors = child.StandardError.ReadToEnd()
            child.WaitForExit()
            Assert.True(child.ExitCode = 0, output.Result & errors)
        End Using
        Return False
    End Function

    Public Function RunTest(testClass As Type, args As String()) As Integer
        Inside = True
        Try
            testClass.GetMethod(args(0)).Invoke(Activator.CreateInstance(testClass), Nothing)
            Return 0
        Catch ex As TargetInvocationException
            Console.Error.WriteLine(ex.InnerException)
            Return 1
        End Try
    End Function
End Module
