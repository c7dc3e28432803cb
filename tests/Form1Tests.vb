Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Reflection
Imports Xunit

' Form1 as the program shows it, with no reg.txt beside it: the evaluation version.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh Form1; showing it
    ''' creates its handle and runs its Load handler.
    ''' </summary>
    Private ReadOnly form As New Form1

    Public Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    <Fact>
    Public Sub GetFolderSizeCountsAllSubfoldersOrTheTopOnly()
        Dim root As String = NewFolder()
        WriteBytes(Path.Combine(root, "top.bin"), 7)
        WriteBytes(Path.Combine(root, "sub", "a.bin"), 100)
        WriteBytes(Path.Combine(root, "sub", "deeper", "b.bin"), 20)
        ' With subfolders the total is 7 + 100 + 20 = 127; the top folder alone gives just 7.
        Assert.Equal(127L, form.GetFolderSize(root, True))
        Assert.Equal(7L, form.GetFolderSize(root, False))
        WriteBytes(Path.Combine(root, "sub", "locked", "c.bin"), 1000)
        Dim size As Long
        ' The unreadable folder's 1000 bytes are left out and no message box appears, so an
        ' unreadable subfolder is skipped without failing the whole total.
        Dim texts As List(Of String) = ClosingMessageBoxes(Sub() WithoutAccessTo(Path.Combine(root, "sub", "locked"), Sub() size = form.GetFolderSize(root, True)))
        Assert.Equal(127L, size)
        Assert.Empty(texts)
    End Sub

    <Fact>
    Public Sub GetFolderSizeOfAMissingFolderSaysSoAndGivesMinusOne()
        Dim size As Long
        ' A missing folder gives -1 and exactly one message box, whose text starts with "Error: ".
        Dim texts As List(Of String) = ClosingMessageBoxes(Sub() size = form.GetFolderSize(Path.Combine(NewFolder(), "missing"), True))
        Assert.Equal(-1L, size)
        Assert.StartsWith("Error: ", texts.Single())
    End Sub

    <Fact>
    Public Sub ChoosingADriveShowsItsFolders()
        ' Choosing the first drive must move the folder list to that drive's root, with one
        ' subfolder entry for each directory there.
        form.DriveListBox1.SelectedIndex = 0
        Assert.Equal(form.DriveListBox1.Drive, form.DirListBox1.Path)
        Assert.Equal(Directory.GetDirectories(form.DriveListBox1.Drive).Length, form.DirListBox1.DirListCount)
    End Sub

    <Fact>
    Public Sub DoubleClickingMovesIntoAFolderAndBackUp()
        Dim root As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(root, "a", "inner"))
        Dim list As ListBox = form.DirListBox1
        form.DirListBox1.Path = root
        ' "a" is the root's only subfolder and subfolders come after the ancestors, so the last
        ' item is "a".
        list.SelectedIndex = list.Items.Count - 1
        DoubleClick(list)
        Assert.Equal(Path.Combine(root, "a"), form.DirListBox1.Path)
        Assert.Equal(Path.Combine(root, "a", "inner"), form.DirListBox1.DirList(0))
        ' The items are now the ancestors down to "a", then its single subfolder. Count -
        ' DirListCount - 1 is "a" itself, so one less is its parent. For example, with the entries
        ' /, tmp, x, a, inner: 5 - 1 - 2 = 2, which is x, the root.
        list.SelectedIndex = list.Items.Count - form.DirListBox1.DirListCount - 2
        DoubleClick(list)
        Assert.Equal(root, form.DirListBox1.Path)
    End Sub

    Private Shared Sub DoubleClick(ByVal list As ListBox)
        ' OnDoubleClick is protected, so reflection raises it the way a real double-click would,
        ' acting on the selected entry.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub GetFolderSizesListsTheFirstFolderThenStopsInTheEvaluationVersion()
        Dim root As String = NewFolder()
        WriteBytes(Path.Combine(root, "a", "one.bin"), 100)
        WriteBytes(Path.Combine(root, "a", "deep", "two.bin"), 50)
        WriteBytes(Path.Combine(root, "b", "three.bin"), 10)
        form.DirListBox1.Path = root
        ' WaitFor pumps messages until lblInfo reads Finished, while ClosingMessageBoxes dismisses
        ' any box shown meanwhile.
        Dim texts As List(Of String) = ClosingMessageBoxes(Sub()
                                                              form.cmdGetSizes.PerformClick()
                                                              WaitFor(Function() form.lblInfo.Text = "Finished")
                                                          End Sub)
        Assert.Equal("Finished", form.lblInfo.Text)
        Assert.Equal(Path.Combine(root, "a"), form.DataGridView1.Rows(0).Cells(0).Value)
        ' 150 = 100 + 50, so folder a's size includes its nested deep folder; only the first row
        ' is checked, beside the single evaluation message.
        Assert.Equal(150L, form.DataGridView1.Rows(0).Cells(1).Value)
        Assert.StartsWith("Sorry the Evaluation Version", texts.Single())
    End Sub

    <Fact>
    Public Sub ResizingTheWindowResizesTheGridAndTheFolderBox()
        form.Size = New Drawing.Size(900, 600)
        ' At 900x600 the grid must end 25 pixels from the right edge and 50 from the bottom, and
        ' the folder box 50 from the bottom.
        Assert.Equal(900 - form.DataGridView1.Left - 25, form.DataGridView1.Width)
        Assert.Equal(600 - form.DataGridView1.Top - 50, form.DataGridView1.Height)
        Assert.Equal(600 - form.DirListBox1.Top - 50, form.DirListBox1.Height)
    End Sub

    <Fact>
    Public Sub InformationOpensTheAboutBox()
        form.mnuInformation.PerformClick()
        Dim about As AboutBox1 = Application.OpenForms.OfType(Of AboutBox1)().Single()
        ' These match the title and version in the assembly info that the About box reads on load.
        Assert.Equal("Get Folder Size", about.lblTitle.Text)
        Assert.Equal("Version 1.0.0.0", about.lblVersion.Text)
        about.cmdOK.PerformClick()
        Assert.True(about.IsDisposed)
    End Sub

    <Fact>
    Public Sub GetMacAddressShowsItAndPutsItOnTheClipboard()
        Dim texts As List(Of String) = ClosingMessageBoxes(Sub() form.mnuMac.PerformClick())
        Dim mac As String = Clipboard.GetText()
        ' The clipboard text must be one interface's PhysicalAddress string, and the single
        ' message must quote it.
        Assert.Contains(mac, NetworkInterface.GetAllNetworkInterfaces().Select(Function(n) n.GetPhysicalAddress().ToString()))
        Assert.StartsWith("Your MAC address is " & mac & ". ", texts.Single())
    End Sub

    <Fact>
    Public Sub RegisterSavesTheCodeInRegTxt()
        ' The Finally deletes the file so that later tests and program runs still find no reg.txt.
        Dim regFile As String = AppDomain.CurrentDomain.BaseDirectory & "reg.txt"
        form.mnuRegister.PerformClick()
        Dim registration As frmRegistration = Application.OpenForms.OfType(Of frmRegistration)().Single()
        registration.txtRegCode.Text = "12345"
        Try
            Dim texts As List(Of String) = ClosingMessageBoxes(Sub() registration.cmdRegister.PerformClick())
            Assert.Equal("12345", File.ReadAllText(regFile))
            Assert.Single(texts)
            ' Saving closes the registration form after its one message.
            Assert.True(registration.IsDisposed)
        Finally
            File.Delete(regFile)
        End Try
    End Sub
End Class
