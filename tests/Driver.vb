''' <summary>
''' Works the program's forms as a user would. One timer answers each message box (under Mono a
''' Form of its own, which MsgBox waits on) with Answer; another hands the next dialog that
''' ShowDialog opens to the steps a test gave for it. Both tick inside modal loops too, but
''' Mono does not tick a timer again while its own handler runs.
''' </summary>
Module Driver
    Public Boxes As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private actDialog As Action(Of Form)
    Private exSteps As Exception
    Private WithEvents tmrBoxes As New Timer With {.Interval = 100}
    Private WithEvents tmrSteps As New Timer With {.Interval = 100}

    ' Opens frmMain as the program does at its start.
    Public Function StartMain() As Form
        tmrBoxes.Start()
        tmrSteps.Start()
        Dim frmStart As New frmMain
        frmStart.Show()
        Application.DoEvents()
        Return frmStart
    End Function

    Public Function Ctl(ByVal frmOwner As Form, ByVal strName As String) As Object
        Return frmOwner.GetType().GetProperty(strName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmOwner)
    End Function

    Public Function Items(ByVal frmOwner As Form, ByVal strName As String) As String()
        Return CType(Ctl(frmOwner, strName), ListBox).Items.Cast(Of String).ToArray()
    End Function

    Public Sub Click(ByVal frmOwner As Form, ByVal strName As String)
        Ctl(frmOwner, strName).PerformClick()
    End Sub

    ' Clicks a menu item of frmOwner that opens a dialog, and runs actSteps in that dialog; a
    ' failure there closes the dialog and fails the test.
    Public Sub InDialog(ByVal frmOwner As Form, ByVal strMenu As String, ByVal actSteps As Action(Of Form))
        actDialog = actSteps
        exSteps = Nothing
        Click(frmOwner, strMenu)
        If Not exSteps Is Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exSteps).Throw()
    End Sub

    ' Lets the program run until blnDone holds, for five seconds at most.
    Public Sub WaitFor(ByVal blnDone As Func(Of Boolean))
        Dim dtmEnd As Date = Now.AddSeconds(5)
        While Not blnDone() And Now < dtmEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Function Var(ByVal strName As String) As Object
        Return GetType(frmMain).Assembly.GetType("SeSeChecker.Module1").GetField(strName).GetValue(Nothing)
    End Function

    ' A port on 127.0.0.1 that nothing listens on.
    Public Function ClosedPort() As Integer
        Dim tcpFree As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        tcpFree.Start()
        ClosedPort = CType(tcpFree.LocalEndpoint, Net.IPEndPoint).Port
        tcpFree.Stop()
    End Function

    Public Function AppFile(ByVal strName As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strName)
    End Function

    Public Function LogLines() As String()
        Return File.ReadAllLines(AppFile("sesechecker" & Now.ToString("yyyyMMdd") & ".log"), Text.Encoding.GetEncoding(932))
    End Function

    Private Sub tmrBoxes_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrBoxes.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frmOpen.GetType().Name = "MessageBoxForm" And frmOpen.DialogResult = DialogResult.None Then
                Boxes.Add(frmOpen.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmOpen))
                frmOpen.DialogResult = Answer
            End If
        Next
    End Sub

    Private Sub tmrSteps_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrSteps.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frmOpen.Modal And frmOpen.GetType().Name <> "MessageBoxForm" And Not actDialog Is Nothing Then
                Dim actSteps As Action(Of Form) = actDialog
                actDialog = Nothing
                Try
                    actSteps(frmOpen)
                Catch ex As Exception
                    exSteps = ex
                    frmOpen.Close()
                End Try
            End If
        Next
    End Sub
End Module
