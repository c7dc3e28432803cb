Imports System.IO
Imports Xunit

' The built program as My.Application starts it, in a process of its own.
Public Class ProgramTests

    <Fact>
    Public Sub StartOpensTheEvaluationVersionWithoutRegTxt()
        Dim program As Process = StartProgram(AppDomain.CurrentDomain.BaseDirectory)
        Try
            ' The test folder holds no reg.txt, so the window titled exactly as the evaluation
            ' version must appear; xdotool prints its id, so the output is not empty.
            Assert.NotEqual("", Xdotool("search --sync --name ""^Get Folder Size - Evaluaiton Version$"""))
        Finally
            program.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub WrongCodeInRegTxtEndsTheProgramAndDeletesIt()
        ' A private copy of the program gets the bad reg.txt, leaving the shared folder
        ' unregistered.
        Dim folder As String = NewFolder()
        For Each file As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            IO.File.Copy(file, Path.Combine(folder, Path.GetFileName(file)))
        Next
        IO.File.WriteAllText(Path.Combine(folder, "reg.txt"), "not a code")
        Dim program As Process = StartProgram(folder)
        Try
            ' Pressing Return dismisses the Error box; the program must then exit and have deleted
            ' reg.txt.
            Xdotool("search --sync --name ""^Error$"" key --window %1 Return")
            Assert.True(program.WaitForExit(20000))
            Assert.False(IO.File.Exists(Path.Combine(folder, "reg.txt")))
        Finally
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub FileExitEndsTheProgram()
        Dim program As Process = StartProgram(AppDomain.CurrentDomain.BaseDirectory)
        Try
            ' Clicks the menu bar at (14,10), then the entry under it at (25,30), which the test
            ' expects to be Exit; the sleeps give the menu time to open.
            Xdotool("search --sync --onlyvisible --name ""^Get Folder Size - Evaluaiton Version$"" sleep 1 mousemove --window %1 14 10 click 1 sleep 1 mousemove --window %1 25 30 click 1")
            Assert.True(program.WaitForExit(20000))
        Finally
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub
End Class
