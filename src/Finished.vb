Public Class Finished

    ''' <summary>
    ''' Shared, so other code can set the prompt text before this form is shown.
    ''' </summary>
    Public Shared RestartMsg As String = String.Empty

    Private Sub RestartButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartButton.Click
        ' When FrameInstalled is not True, the button only closes the form.
        If Form1.FrameInstalled = True Then

            Dim restart As MsgBoxResult = MsgBox(RestartMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If restart = MsgBoxResult.Yes Then
                ' "shutdown.exe /r" restarts the machine.
                Process.Start("shutdown.exe", "/r")
            End If
        End If
        ' Reached on every path, including a No answer.
        Me.Close()
    End Sub

    Private Sub Finished_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
