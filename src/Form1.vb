Imports System.IO
Imports System.Net.NetworkInformation

''' <summary>
''' Lists each subfolder of a chosen folder with the total byte size of all files beneath it, and
''' limits use unless a registration code built from the machine's Ethernet MAC address is present.
''' On load the form reads reg.txt beside the executable and computes the expected code from the
''' MAC. It then marks the copy registered, ends the program on a mismatch, or falls into evaluation
''' mode when the file is missing. A click on the button only arms a timer, and the timer's tick
''' runs the scan, which calls GetFolderSize and the recursive GetAllFiles for each listed folder,
''' then fills and sorts the grid.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Checked once per file in GetFolderSize; once true, the total stops growing and the partial
    ''' sum is returned.
    ''' </summary>
    Public abort As Boolean
    Dim strFolders As String
    ''' <summary>
    ''' Set only when reg.txt is missing at load; it makes GetFolderSizes stop after the first
    ''' folder.
    ''' </summary>
    Dim bulEvaluation As Boolean
    ''' <summary>
    ''' Shared by GetMacAddress, ComputeRegCode and mnuMac_Click; holds the last found Ethernet
    ''' adapter's address as hex text.
    ''' </summary>
    Dim MAC_ADDRESS$ = ""
    Dim strRegCode As String
    Dim strFileRegCode As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo NoRegFile 'need to set up error handler so will not barf if no reg.txt file is present.
        Dim inFile As StreamReader
        ' Opening fails with error 53 when the file is absent, which sends control to NoRegFile.
        inFile = New StreamReader(AppDomain.CurrentDomain.BaseDirectory & "reg.txt")
        strFileRegCode = inFile.ReadToEnd
        ' Line breaks are stripped so a code saved with a trailing newline can still equal the
        ' computed one, which has none.
        strFileRegCode = Replace(strFileRegCode, vbNewLine, "")
        inFile.Close()
        ComputeRegCode()
        If strRegCode <> strFileRegCode Then
            MsgBox("Registration Code incorrect.  Application Ending", , "Error")
            ' Deleting the file means the next start finds no reg.txt and runs in evaluation mode
            ' instead of ending again.
            Kill(AppDomain.CurrentDomain.BaseDirectory & "reg.txt")
            End
        Else
            mnuBuy.Visible = False
            mnuRegister.Visible = False
            Me.Text = "Get Folder Size - Registered Version"
        End If

' A normal run also falls through to here; Err.Number is then 0, no case matches and the Sub just
' ends.
NoRegFile:
        Select Case Err.Number
            Case 53 'file not found
                Me.Text = "Get Folder Size - Evaluaiton Version"
                bulEvaluation = True
                Resume Next
        End Select
    End Sub

    Private Sub CheckReg()

    End Sub


    ''' <summary>
    ''' Returns the summed file lengths in bytes, or -1 after a message box if any exception
    ''' escapes, such as from an unreadable top folder.
    ''' </summary>
    Public Function GetFolderSize(ByVal DirPath As String, ByVal includeSubFolders As Boolean) As Long
        Try
            Dim folderSize As Long = 0
            Dim folderInfo As New DirectoryInfo(DirPath)
            Dim files As FileInfo()
            Dim fileEnum As IEnumerator

            ' Return all files in the folder and subfolders
            If includeSubFolders Then
                files = GetAllFiles(folderInfo)
            Else
                files = folderInfo.GetFiles("*", System.IO.SearchOption.TopDirectoryOnly)
            End If

            ' Loop through each file and tally the folder size
            fileEnum = files.GetEnumerator()
            ' And does not short-circuit, so MoveNext still runs once more after abort is set; the
            ' loop then ends.
            While fileEnum.MoveNext() And Not abort
                folderSize += CType(fileEnum.Current, FileInfo).Length
            End While

            Return folderSize
        Catch ex As Exception
            ' Generate some type of error message
            MsgBox("Error: " & ex.Message)
            Return -1
        End Try
    End Function

    ' All files in the folder and its subfolders, less those in subfolders that may not be read.
    Private Function GetAllFiles(ByVal folder As DirectoryInfo) As FileInfo()
        Dim allFiles As New List(Of FileInfo)(folder.GetFiles())
        For Each subFolder As DirectoryInfo In folder.GetDirectories()
            Try
                ' Only access-denied subfolders are dropped; other exceptions, or a denied top
                ' folder in the GetFiles call above, reach GetFolderSize's handler.
                allFiles.AddRange(GetAllFiles(subFolder))
            Catch ex As UnauthorizedAccessException
            End Try
        Next
        Return allFiles.ToArray()
    End Function

    Private Sub DriveListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveListBox1.SelectedIndexChanged
        DirListBox1.Path = DriveListBox1.Drive
    End Sub

    Private Sub cmdGetSizes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetSizes.Click
        lblInfo.Text = "Calculating"
        ' Arming the timer lets this handler return first, so the label can repaint before the
        ' blocking scan runs on the UI thread.
        Timer1.Enabled = True ' start the timer
    End Sub

    Private Sub UpdateInfo()
        lblInfo.Text = "Calculating"
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'scale the form to look good on different sceen sizes
        Dim intWidth As Integer
        Dim intHeight As Integer
        intWidth = Me.Width
        intHeight = Me.Height
        ' The fixed 25 and 50 pixel margins keep the controls' right and bottom edges inside the
        ' form as it is resized.
        DataGridView1.Width = intWidth - DataGridView1.Left - 25
        DataGridView1.Height = intHeight - DataGridView1.Top - 50
        DirListBox1.Height = intHeight - DirListBox1.Top - 50
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        End
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

    End Sub

    Private Sub mnuBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBuy.Click
        Process.Start("http://www.softwareshop.example/software/software.html")
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the scan runs once per click rather than on every interval.
        Timer1.Enabled = False
        GetFolderSizes()
    End Sub

    Private Sub GetFolderSizes()
        Dim s As String
        Dim i As Integer, t As Long
        UpdateInfo()
        DataGridView1.Rows.Clear()
        cmdGetSizes.Enabled = False
        ' GetFolderSize already turns its own failures into -1; this skips any other failing step
        ' so the loop carries on.
        On Error Resume Next
        For i = 0 To DirListBox1.DirListCount - 1
            s = DirListBox1.DirList(i)
            t = GetFolderSize(s, True)
            DataGridView1.Rows.Add(DirListBox1.DirList(i), t)
            ' In evaluation mode the loop ends after the first row is added, before the sort.
            If bulEvaluation = True Then
                MsgBox("Sorry the Evaluation Version will only go 5 folders deep.  Buy the registered version to unlock all limitations.", , "Evaluation Version Limitation")
                cmdGetSizes.Enabled = True
                lblInfo.Text = "Finished"
                Exit Sub
            End If
        Next
        ' Column 1 holds the sizes, so the smallest folders, and any -1 results, come first.
        DataGridView1.Sort(DataGridView1.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
        cmdGetSizes.Enabled = True
        lblInfo.Text = "Finished"
    End Sub

    Private Sub ComputeRegCode()
        Dim LargeInt As Integer
        GetMacAddress()
        MAC_ADDRESS = UCase(MAC_ADDRESS)
        Dim s As String
        ' Every letter A to Z is removed, leaving only the digits 0 to 9 in their original order.
        s = Replace(MAC_ADDRESS, "A", "")
        s = Replace(s, "B", "")
        s = Replace(s, "C", "")
        s = Replace(s, "D", "")
        s = Replace(s, "E", "")
        s = Replace(s, "F", "")
        s = Replace(s, "G", "")
        s = Replace(s, "H", "")
        s = Replace(s, "I", "")
        s = Replace(s, "J", "")
        s = Replace(s, "K", "")
        s = Replace(s, "L", "")
        s = Replace(s, "M", "")
        s = Replace(s, "N", "")
        s = Replace(s, "O", "")
        s = Replace(s, "P", "")
        s = Replace(s, "Q", "")
        s = Replace(s, "R", "")
        s = Replace(s, "S", "")
        s = Replace(s, "T", "")
        s = Replace(s, "U", "")
        s = Replace(s, "V", "")
        s = Replace(s, "W", "")
        s = Replace(s, "X", "")
        s = Replace(s, "Y", "")
        s = Replace(s, "Z", "")
        ' Worked example: MAC 00A1B2C3D4E5 leaves 0012345, so 12345 * 3 = 37035, minus 3241 =
        ' 33794, divided by 2.5 = 13517.6, rounded on assignment to Integer as 13518.
        LargeInt = Int(s)
        LargeInt = LargeInt * 3
        LargeInt = LargeInt - 3241
        LargeInt = LargeInt / 2.5
        ' Str puts a leading space before a non-negative number, giving " 13518", which the next
        ' line trims so it can equal the file text.
        strRegCode = Str(LargeInt)
        strRegCode = Replace(strRegCode, " ", "")
    End Sub

    Private Sub GetMacAddress()
        Try
            Dim adapter As NetworkInterface = Nothing
            Dim strDescription As String
            Dim strType As String

            For Each adapter In NetworkInterface.GetAllNetworkInterfaces()
                strType = adapter.NetworkInterfaceType
                strDescription = adapter.Description
                ' The adapter type enum is compared as text, 6 being Ethernet; when several
                ' adapters match the last one wins, and on any exception the address keeps its
                ' earlier value.
                If strType = "6" Then
                    MAC_ADDRESS = adapter.GetPhysicalAddress().ToString
                End If
            Next
        Catch ex As Exception
            'not really care if we barf on this
        End Try
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        frmRegistration.Show()
    End Sub

    Private Sub mnuWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb.Click
        Process.Start("http://www.softwareshop.example/software/software.html")
    End Sub

    Private Sub mnuInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInformation.Click
        AboutBox1.Show()
    End Sub

    Private Sub mnuWeb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb2.Click
        Process.Start("http://www.softwareshop.example/software/software.html")
    End Sub

    Private Sub mnuMac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMac.Click
        Try
            Dim adapter As NetworkInterface = Nothing
            Dim strDescription As String
            Dim strType As String

            For Each adapter In NetworkInterface.GetAllNetworkInterfaces()
                strType = adapter.NetworkInterfaceType
                strDescription = adapter.Description
                If strType = "6" Then
                    MAC_ADDRESS = adapter.GetPhysicalAddress().ToString
                End If
            Next
        Catch ex As Exception
            'not really care if we barf on this
        End Try
        ' Shows the address as ToString gives it, without the upper-casing that ComputeRegCode
        ' applies before deriving the code.
        Clipboard.SetDataObject(MAC_ADDRESS)
        MsgBox("Your MAC address is " & MAC_ADDRESS & ". " & " This information has been placed in your clipboard so you can paste it in the appropriate box on the website.  Send this information to us via our web site when you pay and we will send you a registration code.", MsgBoxStyle.OkOnly, "")
    End Sub
End Class
