''' <summary>
''' Works the program's forms as a user would. A timer answers each message box (under Mono a
''' Form of its own, which MsgBox waits on) with Answer, and hands the next dialog that
''' ShowDialog opens to the steps a test gave for it; it ticks inside their modal loops too.
''' </summary>
Module Driver
    Public Boxes As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private actDialog As Action(Of Form)
    Private WithEvents tmrDriver As New Timer With {.Interval = 100}

    ' Opens frmMain as the program does at its start.
    Public Function StartMain() As Form
        tmrDriver.Start()
        Dim frmStart As New frmMain
        frmStart.Show()
        Application.DoEvents()
        Return frmStart
    End Function

    Public Function Ctl(ByVal frmOwner As Form, ByVal strName As String) As Object
        Return frmOwner.GetType().GetProperty(strName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmOwner)
    End Function

    Public Sub Click(ByVal frmOwner As Form, ByVal strName As String)
        Ctl(frmOwner, strName).PerformClick()
    End Sub

    ' Clicks a menu item of frmOwner that opens a dialog, and runs actSteps in that dialog.
    Public Sub InDialog(ByVal frmOwner As Form, ByVal strMenu As String, ByVal actSteps As Action(Of Form))
        actDialog = actSteps
        Click(frmOwner, strMenu)
    End Sub

    Public Function LogLines() As String()
        Return File.ReadAllLines(Path.Combine(Application.StartupPath, "sesechecker" & Now.ToString("yyyyMMdd") & ".log"), Text.Encoding.GetEncoding(932))
    End Function

    Private Sub tmrDriver_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDriver.Tick
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frmOpen.GetType().Name = "MessageBoxForm" Then
                If frmOpen.DialogResult = DialogResult.None Then
                    Boxes.Add(frmOpen.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmOpen))
                    frmOpen.DialogResult = Answer
                End If
            ElseIf frmOpen.Modal And Not actDialog Is Nothing Then
                Dim actSteps As Action(Of Form) = actDialog
                actDialog = Nothing
                actSteps(frmOpen)
            End If
        Next
    End Sub
End Module
