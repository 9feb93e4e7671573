''' <summary>
''' Checks what ModuleProcces.IsDorvatraActive answers when another process named Dorvatra exists.
''' Copies of /bin/sleep named Dorvatra play the running program. The first copy stands for this
''' program itself, and a second copy stands for another one running. The test also expects the
''' minimized main window to come back.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' A process that the system lists under the name Dorvatra, as it lists a running Dorvatra.exe.
    ''' </summary>
    Private Shared Function StartDorvatraNamedProcess() As Process
        ' CreateDirectory returns the folder when it already exists. The copy is made once and
        ' reused by later runs.
        Dim program As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "sleep-as-dorvatra")).FullName, "Dorvatra")
        If Not File.Exists(program) Then
            File.Copy("/bin/sleep", program)
            Process.Start("chmod", "+x " & program).WaitForExit()
        End If
        ' "60" keeps the process listed for a minute. Every caller kills it in a Finally.
        Return Process.Start(program, "60")
    End Function

    <Fact>
    Public Sub SecondStartBringsTheRunningWindowBack()
        ' This test's process stands for the new start, the first process for the one itself.
        Dim itself As Process = StartDorvatraNamedProcess()
        Try
            Ui.Run(Sub()
                       TeltaBex.My.Forms.FullTextForm = Nothing
                       Dim main As TeltaBex.Form1 = TeltaBex.My.Forms.Form1
                       main.Show()
                       main.WindowState = FormWindowState.Minimized
                       Assert.True(WaitFor(Function() main.WindowState = FormWindowState.Minimized))
                       ' The condition never holds, so this just handles messages for the full
                       ' half second.
                       WaitFor(Function() False, 0.5)
                       ' With only one process named Dorvatra, the answer is a new start.
                       Assert.Equal("Open an new dorvatra", TeltaBex.ModuleProcces.IsDorvatraActive())
                       Dim running As Process = StartDorvatraNamedProcess()
                       Try
                           ' With two processes named Dorvatra, the answer is an existing one.
                           Assert.Equal("Open an Existing dorvatra", TeltaBex.ModuleProcces.IsDorvatraActive())
                           Assert.True(WaitFor(Function() main.WindowState <> FormWindowState.Minimized))
                       Finally
                           running.Kill()
                       End Try
                   End Sub)
        Finally
            ' Both sleeps are killed, so that no process named Dorvatra stays behind to change the
            ' count in later runs.
            itself.Kill()
        End Try
    End Sub
End Class
