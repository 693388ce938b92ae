' The tests share the program's folder, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in a process of its own, as the program runs. Under Mono,
''' Application.StartupPath is the folder of the process's first program, where the program
''' keeps its files; in the test host that is the host's folder. A process of its own also
''' starts the program's module variables afresh, and lets End end it.
''' </summary>
Module Apart
    Private blnApart As Boolean

    ' In the test host: runs the calling test again in a process of its own, beside the program
    ' strBeside if one is named, fails with what it wrote if it fails, and returns True. In that
    ' process: returns False.
    Public Function RunApart(ByVal objTest As Object, Optional ByVal strBeside As String = Nothing, <Runtime.CompilerServices.CallerMemberName> Optional ByVal strTest As String = Nothing) As Boolean
        If blnApart Then Return False
        Dim prcBeside As Process = Nothing
        If Not strBeside Is Nothing Then
            prcBeside = Process.Start(New ProcessStartInfo(strBeside) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Threading.Thread.Sleep(2000)
        End If
        Dim psiTest As New ProcessStartInfo("mono", """" & New Uri(Assembly.GetExecutingAssembly().CodeBase).LocalPath & """ " & objTest.GetType().FullName & " " & strTest)
        psiTest.UseShellExecute = False
        psiTest.RedirectStandardError = True
        psiTest.RedirectStandardOutput = True
        Dim sbError As New Text.StringBuilder
        Dim prcTest As Process = Process.Start(psiTest)
        AddHandler prcTest.ErrorDataReceived, Sub(sender, e) sbError.AppendLine(e.Data)
        AddHandler prcTest.OutputDataReceived, Sub(sender, e) sbError.AppendLine(e.Data)
        prcTest.BeginErrorReadLine()
        prcTest.BeginOutputReadLine()
        If Not prcTest.WaitForExit(90000) Then
            prcTest.Kill()
            sbError.AppendLine("90 秒で終わりませんでした。")
        End If
        prcTest.WaitForExit()
        If Not prcBeside Is Nothing Then prcBeside.Kill()
        Assert.True(prcTest.HasExited AndAlso prcTest.ExitCode = 0, sbError.ToString())
        Return True
    End Function

    ' The process of its own: args are the test's class and method.
    Public Sub Main(ByVal args() As String)
        blnApart = True
        For Each strFile As String In Directory.GetFiles(Application.StartupPath)
            If strFile.EndsWith(".cfg") Or strFile.EndsWith(".log") Then File.Delete(strFile)
        Next
        Try
            Dim objTest As Object = Activator.CreateInstance(Type.GetType(args(0)))
            objTest.GetType().GetMethod(args(1)).Invoke(objTest, Nothing)
        Catch ex As TargetInvocationException
            Console.Error.WriteLine(ex.InnerException.ToString())
            Environment.Exit(1)
        End Try
        Environment.Exit(0)
    End Sub
End Module
