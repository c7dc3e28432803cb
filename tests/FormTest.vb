Imports System.IO
Imports System.Reflection
Imports Xunit

' Forms share one display: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module FormTest

    ' Runs action and closes each message box it shows; returns their texts.
    Function ClosingMessageBoxes(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If f.GetType().Name = "MessageBoxForm" Then
                                            texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                            f.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return texts
    End Function

    ' Lets the form's timers run until done() holds, ten seconds at most.
    Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim limit As Date = Date.Now.AddSeconds(10)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Sub WriteBytes(ByVal file As String, ByVal count As Integer)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, New Byte(count - 1) {})
    End Sub

    Declare Function chmod Lib "libc" (ByVal path As String, ByVal mode As Integer) As Integer
    Declare Function setfsuid Lib "libc" (ByVal uid As Integer) As Integer

    ' Runs action as a user who may not read folder, also when the tests run as root.
    Sub WithoutAccessTo(ByVal folder As String, ByVal action As Action)
        chmod(folder, 0)
        Dim uid As Integer = setfsuid(65534)
        Try
            action()
        Finally
            setfsuid(uid)
        End Try
    End Sub

    ' Starts the built program under Mono from folder.
    Function StartProgram(ByVal folder As String) As Process
        Return Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(folder, "GetFolderSize.exe") & """") With {.UseShellExecute = False})
    End Function

    ' Runs xdotool on the display, twenty seconds at most; returns what it printed.
    Function Xdotool(ByVal args As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output As Threading.Tasks.Task(Of String) = p.StandardOutput.ReadToEndAsync()
        If Not p.WaitForExit(20000) Then p.Kill()
        Return output.Result.Trim()
    End Function
End Module
