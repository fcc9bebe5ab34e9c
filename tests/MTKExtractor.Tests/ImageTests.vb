''' <summary>
''' The four IMAGE jobs, run through Form1 with the stand-in tools laid beside the test exe. The
''' text boxes are set as the Browser handlers set them.
''' </summary>
Public Class ImageTests
    Implements IDisposable

    ''' <summary>
    ''' 8 × 1024 × 1024 = 8,388,608 bytes. This is both the size of the test images and the length
    ''' that size_input.txt carries.
    ''' </summary>
    Private Const Mib8 As Integer = 8 * 1024 * 1024
    Private ReadOnly form As New Form1()
    ''' <summary>
    ''' Random temp folder for the inputs. Dispose deletes it.
    ''' </summary>
    Private ReadOnly inputs As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        ' The start command runs the program from its own folder, where the relative outputs land.
        Environment.CurrentDirectory = Application.StartupPath
        ' These relative names resolve in the startup folder, where the jobs write.
        For Each output As String In {"system.img", "new_system.img", "system.new.dat", "system.transfer.list", "size_input.txt"}
            File.Delete(output)
        Next
        ' Directory.Delete throws on a missing folder, hence the check.
        If Directory.Exists("system") Then Directory.Delete("system", True)
        Directory.CreateDirectory(inputs)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(inputs, True)
    End Sub

    ''' <summary>Opens the tab, presses its Start button and waits until the tool run has ended.</summary>
    Private Sub Press(ByVal tab As TabPage, ByVal start As Button, ByVal worker As ComponentModel.BackgroundWorker)
        form.TabControl1.SelectedTab = tab
        start.PerformClick()
        ' Polls for up to 60 s. DoEvents lets the worker's completion run on this thread. Past the
        ' deadline it returns without failing, so the asserts catch a hung run.
        Dim deadline As Date = Now.AddSeconds(60)
        While worker.IsBusy AndAlso Now < deadline
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Shared so that BootTests can run abootimg with it too. It returns the tool's standard
    ''' output.
    ''' </summary>
    Friend Shared Function Run(ByVal program As String, ByVal arguments As String) As String
        Dim tool As New Process
        tool.StartInfo = New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        tool.Start()
        ' Reads all output before WaitForExit, so the child can't block on a full pipe while this
        ' thread waits.
        Dim output As String = tool.StandardOutput.ReadToEnd()
        tool.WaitForExit()
        Return output
    End Function

    ''' <summary>A folder as an extracted system holds it: bin/sh and build.prop.</summary>
    Private Function MakeTree() As String
        ' A second call in one test rewrites the same files. Dispose removes them with the inputs
        ' folder.
        Dim tree As String = Path.Combine(inputs, "tree")
        Directory.CreateDirectory(Path.Combine(tree, "bin"))
        File.WriteAllText(Path.Combine(tree, "bin", "sh"), "shell")
        File.WriteAllText(Path.Combine(tree, "build.prop"), "ro.build=1")
        Return tree
    End Function

    <Fact>
    Public Sub SystemNewDatStartWritesTheImageFromTheTransferList()
        Const Block As Integer = 4096
        ' Six blocks, 24,576 bytes, seeded with 1.
        Dim dat(6 * Block - 1) As Byte
        Call New Random(1).NextBytes(dat)
        File.WriteAllBytes(Path.Combine(inputs, "system.new.dat"), dat)
        ' Version 4 with six blocks written. The erase range 0..10 makes block 10 the highest
        ' named, so the image is 10 × 4096 = 40,960 bytes. The zero over blocks 2..4 and the
        ' untouched blocks 3, 4 and 8 stay zero.
        File.WriteAllText(Path.Combine(inputs, "system.transfer.list"), "4" & vbLf & "6" & vbLf & "0" & vbLf & "0" & vbLf &
            "erase 2,0,10" & vbLf & "new 4,0,2,5,8" & vbLf & "zero 2,2,5" & vbLf & "new 2,9,10" & vbLf)
        ' The .dat's blocks go, in order, to blocks 0, 1, 5, 6, 7 and 9 of ten.
        Dim expected(10 * Block - 1) As Byte
        Dim targets() As Integer = {0, 1, 5, 6, 7, 9}
        ' Copies .dat block i to image block targets(i), for example block 2 to block 5.
        For i As Integer = 0 To 5
            Array.Copy(dat, i * Block, expected, targets(i) * Block, Block)
        Next

        form.txtSystem.Text = Path.Combine(inputs, "system.new.dat")
        form.txtTransfer.Text = Path.Combine(inputs, "system.transfer.list")
        form.bntStart.PerformClick()
        ' A second click while that run is still going starts the tool again once it has ended.
        Press(form.TabPage1, form.bntStart, form.BackgroundWorker1)

        ' system.img is relative, so it is read from the startup folder.
        Assert.Equal(expected, File.ReadAllBytes("system.img"))
    End Sub

    <Fact>
    Public Sub SystemImgStartExtractsTheFilesAndWritesSizeInput()
        Dim image As String = Path.Combine(inputs, "base.img")
        Using stream As FileStream = File.Create(image)
            stream.SetLength(Mib8)
        End Using
        ' Formats the 8 MiB file as ext4 holding the tree. The image keeps the length SetLength
        ' gave it.
        Run("/usr/sbin/mke2fs", "-q -F -t ext4 -b 4096 -d " & MakeTree() & " " & image)

        form.txtImgFile.Text = image
        Press(form.TabPage2, form.Start2, form.BackgroundWorker2)

        Assert.Equal("shell", File.ReadAllText(Path.Combine("system", "bin", "sh")))
        Assert.Equal("ro.build=1", File.ReadAllText(Path.Combine("system", "build.prop")))
        ' The job writes the image's byte length as decimal text, "8388608", with nothing else.
        Assert.Equal(CStr(Mib8), File.ReadAllText(Path.Combine(Application.StartupPath, "size_input.txt")))
    End Sub

    <Fact>
    Public Sub MakeSystemImgStartBuildsALabelledImageOfTheSizeInputLength()
        ' Supplies the length that the make-image job reads.
        File.WriteAllText(Path.Combine(Application.StartupPath, "size_input.txt"), CStr(Mib8))

        form.txtSys.Text = MakeTree()
        Press(form.TabPage3, form.Start3, form.BackgroundWorker3)

        ' The built image has exactly the length from size_input.txt.
        Assert.Equal(Mib8, New FileInfo("new_system.img").Length)
        ' debugfs cat prints the file's bytes alone, so an exact match checks the contents.
        Assert.Equal("ro.build=1", Run("/usr/sbin/debugfs", "-R ""cat /build.prop"" new_system.img"))
        Assert.Contains("u:object_r:system_file:s0", Run("/usr/sbin/debugfs", "-R ""ea_list /build.prop"" new_system.img"))
        Assert.Contains("u:object_r:shell_exec:s0", Run("/usr/sbin/debugfs", "-R ""ea_list /bin/sh"" new_system.img"))
        ' An mtime of 0 is the Unix epoch.
        Assert.Contains("mtime: 0x00000000", Run("/usr/sbin/debugfs", "-R ""stat /bin/sh"" new_system.img"))
    End Sub

    <Fact>
    Public Sub MakeSystemImgWithoutSizeInputShowsTheError()
        ' Without this file the job has no length to build to.
        File.Delete(Path.Combine(Application.StartupPath, "size_input.txt"))
        Dim shown As Boolean = False
        ' The message box runs its own message loop, where the timer closes it.
        Using watch As New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
            AddHandler watch.Tick, Sub()
                                       ' The error box is found by its caption, "Erro".
                                       Dim box As Form = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Text = "Erro")
                                       ' Ticks before the box opens do nothing.
                                       If box Is Nothing Then Return
                                       shown = True
                                       box.Close()
                                   End Sub
            form.txtSys.Text = MakeTree()
            Press(form.TabPage3, form.Start3, form.BackgroundWorker3)
        End Using

        Assert.True(shown)
        ' The failed job leaves no image behind.
        Assert.False(File.Exists("new_system.img"))
    End Sub

    <Fact>
    Public Sub MakeSystemNewDatWithCmdClearedGivesBackTheSameImage()
        Dim image As String = Path.Combine(inputs, "base.img")
        ' Five whole blocks, 20,480 bytes. rimg2sdat pads the .dat to a whole block, so a length
        ' that isn't block-aligned would come back longer than the input.
        Dim bytes(5 * 4096 - 1) As Byte
        Call New Random(2).NextBytes(bytes)
        File.WriteAllBytes(image, bytes)
        form.cbShowDos.Checked = False

        form.txtIMG.Text = image
        Press(form.TabPage4, form.Start4, form.BackgroundWorker4)
        ' The .dat and transfer list the first job wrote into the working folder become the next
        ' job's inputs.
        form.txtSystem.Text = Path.GetFullPath("system.new.dat")
        form.txtTransfer.Text = Path.GetFullPath("system.transfer.list")
        Press(form.TabPage1, form.bntStart, form.BackgroundWorker1)

        Assert.Equal(bytes, File.ReadAllBytes("system.img"))
    End Sub

    <Fact>
    Public Sub MissingInputLeavesTheMarkerAndRunsNoTool()
        ' A path that is never created.
        Dim none As String = Path.Combine(inputs, "none")
        form.txtSystem.Text = none
        Press(form.TabPage1, form.bntStart, form.BackgroundWorker1)
        Assert.Equal("Not file", form.txtSystem.Text)
        ' An existing file lets the check get past the system box to the transfer box.
        form.txtSystem.Text = MakeTree() & "/build.prop"
        form.txtTransfer.Text = none
        Press(form.TabPage1, form.bntStart, form.BackgroundWorker1)
        Assert.Equal("Not file", form.txtTransfer.Text)
        Assert.False(File.Exists("system.img"))

        form.txtImgFile.Text = none
        Press(form.TabPage2, form.Start2, form.BackgroundWorker2)
        Assert.Equal("Not file", form.txtImgFile.Text)
        Assert.False(Directory.Exists("system"))

        form.txtSys.Text = none
        Press(form.TabPage3, form.Start3, form.BackgroundWorker3)
        ' Each job has its own marker text, "Not file", "Not Folder" or "Not File", and the
        ' asserts pin each exact spelling.
        Assert.Equal("Not Folder", form.txtSys.Text)
        Assert.False(File.Exists("new_system.img"))

        form.txtIMG.Text = none
        Press(form.TabPage4, form.Start4, form.BackgroundWorker4)
        Assert.Equal("Not File", form.txtIMG.Text)
        Assert.False(File.Exists("system.new.dat"))
    End Sub
End Class
