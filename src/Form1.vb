' Drives a set of command-line tools kept in the tool folder under the startup path: sdat2img,
' Imgextractor, make_ext4fs, rimg2sdat and bootimg. Each Start handler checks that the tool and
' its input exist, kills running copies by process name, and waits for its BackgroundWorker to go
' idle. It then hands the paths and the CMD check box state to that worker as an object array, so
' DoWork never reads controls from its own thread. size_input.txt in the startup folder is shared
' state: picking an image or finishing an extraction writes it, and the Make step reads it as the
' image length, so one of those must come first. Output names such as system.img, new_system.img
' and the boot files are relative, so they resolve against the current working directory.
Imports System.Threading
Imports System.ComponentModel
Public Class Form1

    ''' <summary>
    ''' Picks an image for extraction, shows its name and size, and records its exact byte length
    ''' for the later Make step.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim OfD As New OpenFileDialog()
        OfD.InitialDirectory = Application.StartupPath
        OfD.Filter = "IMG Fie|*.img"
        OfD.Multiselect = False
        OfD.RestoreDirectory = True
        If OfD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtImgFile.Text = OfD.FileName
            ' GetFileSize returns an empty string for an empty or missing path, so the label then
            ' ends in "()".
            Label3.Text = "Name: " & System.IO.Path.GetFileName(OfD.FileName) & " (" & GetFileSize(OfD.FileName) & ")"
            Dim intFileLength As ULong
            Dim sizePath As String = Application.StartupPath & "\size_input.txt"
            Dim sizeFile As System.IO.StreamWriter
            ' StreamWriter(path) replaces any earlier size_input.txt, and Write of a ULong puts
            ' only decimal digits with no newline, for example 1073741824, which
            ' BackgroundWorker3_DoWork can pass straight to CDbl.
            intFileLength = My.Computer.FileSystem.GetFileInfo(txtImgFile.Text).Length
            sizeFile = New System.IO.StreamWriter(sizePath)
            sizeFile.Write(intFileLength)
            sizeFile.Close()

        End If
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure. Writing "Not file" into a box makes
    ''' the next File.Exists on it fail too, until the user picks the file again.
    ''' </summary>
    Private Sub bntStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntStart.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\tool\sdat2img.exe") Then
            MessageBox.Show("Not found " & ControlChars.Quote & "tool\sdat2img.exe" & ControlChars.Quote, "Erro")
        ElseIf Not System.IO.File.Exists(txtSystem.Text) Then
            txtSystem.Text = "Not file"
        ElseIf Not System.IO.File.Exists(txtTransfer.Text) Then
            txtTransfer.Text = "Not file"
        Else
            ' Ends any earlier copy of the tool that is still running, and waits for its worker to
            ' finish, before a new run starts.
            KillApp("sdat2img")
            WaitForWorker(BackgroundWorker1)
            ' Index 0 is the transfer list, 1 is the .dat file and 2 is the check box Boolean;
            ' BackgroundWorker1_DoWork reads them by these positions.
            BackgroundWorker1.RunWorkerAsync(New Object() {txtTransfer.Text, txtSystem.Text, cbShowDos.Checked})
        End If
    End Sub
    ''' <summary>
    ''' Blocks the calling thread until the started program exits. Any exception from Start or
    ''' WaitForExit, such as a missing file, becomes a message box instead of propagating.
    ''' </summary>
    Public Sub ShellandWait(ByVal ProcessPath As String)
        Try
            Dim oProcess As New Process
            oProcess.StartInfo.FileName = ProcessPath
            oProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            oProcess.Start()
            oProcess.WaitForExit()
            oProcess.Close()
        Catch
            MessageBox.Show("Could not start process " & ProcessPath, "Error")
        End Try
    End Sub

    Public Function GetFileDate(ByVal TheFile As String) As String
        'gets the last modified date of a file 
        Try
            Dim FI As New System.IO.FileInfo(TheFile)
            ' CStr formats the time with the current culture's date and time pattern, and any
            ' exception from FileInfo yields an empty string.
            Return CStr(FI.LastWriteTime)
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Picks the unit by comparing the byte count against powers of 1024. For example, 1572864
    ''' bytes falls between 1024^2 and 1024^3-1, and 1572864 / 1048576 = 1.5 gives "1.50 MB".
    ''' </summary>
    Public Function GetFileSize(ByVal TheFile As String) As String
        'returns the size of a file as text in bytes, KB, MB, GB or TB
        If TheFile.Length = 0 Then Return ""
        If Not System.IO.File.Exists(TheFile) Then Return ""


        Dim nSize As ULong = My.Computer.FileSystem.GetFileInfo(TheFile).Length
        Dim dSize As Double
        Dim sReturn As String
        Try
            Select Case nSize
                Case 1024 ^ 4 To ULong.MaxValue
                    dSize = nSize / (1024 ^ 4)
                    sReturn = FormatNumber(dSize, 2) & " TB"
                Case 1024 ^ 3 To 1024 ^ 4 - 1
                    dSize = nSize / (1024 ^ 3)
                    sReturn = FormatNumber(dSize, 2) & " GB"
                Case 1024 ^ 2 To 1024 ^ 3 - 1
                    dSize = nSize / (1024 ^ 2)
                    sReturn = FormatNumber(dSize, 2) & " MB"
                Case 1024 To 1024 ^ 2 - 1
                    dSize = nSize / (1024)
                    sReturn = FormatNumber(dSize, 2) & " KB"
                ' Plain byte counts still get two decimals, so 500 bytes shows as "500.00 bytes".
                Case 0 To 1023
                    dSize = nSize
                    sReturn = FormatNumber(dSize, 2) & " bytes"
                Case Else
                    sReturn = ""
            End Select
        Catch
            sReturn = ""
        End Try

        Return sReturn
    End Function
    Sub KillApp(ByVal name As String)
        ' GetProcessesByName matches the name without the .exe extension. Every process with that
        ' name is killed, including ones this form did not start.
        Dim ps() As Process = Process.GetProcessesByName(name)
        For Each p As Process In ps
            p.Kill()
        Next

    End Sub
    ''' <summary>
    ''' Returns once the worker's run and its RunWorkerCompleted have ended. The window keeps
    ''' handling its messages meanwhile.
    ''' </summary>
    Sub WaitForWorker(ByVal worker As BackgroundWorker)
        ' RunWorkerCompleted is posted to this UI thread, so without DoEvents it could not run and
        ' IsBusy would never turn False. Sleep(20) keeps the loop from spinning at full speed
        ' between checks.
        Do While worker.IsBusy
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub
    ''' <summary>
    ''' Argument order is transfer list, then .dat, then output name. The relative "system.img"
    ''' lands in the current working directory. e.Argument holds the two paths and the CMD box
    ''' state, read on the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' e.Argument is typed Object, so the indexing below is late-bound on the object array
        ' built in bntStart_Click.
        Dim oProcess As New Process
        oProcess.StartInfo.FileName = Application.StartupPath & "\tool\sdat2img.exe"
        oProcess.StartInfo.Arguments = ControlChars.Quote & e.Argument(0) & ControlChars.Quote & " " & ControlChars.Quote & e.Argument(1) & ControlChars.Quote & " " & ControlChars.Quote & "system.img" & ControlChars.Quote
        ' CreateNoWindow only takes effect when UseShellExecute is False, so both are set when the
        ' box is unchecked. When it is checked, the default shell start opens a console window.
        If e.Argument(2) = False Then
            oProcess.StartInfo.CreateNoWindow = True
            oProcess.StartInfo.UseShellExecute = False
        End If
        oProcess.Start()
        ' The wait blocks only the worker thread, so the form keeps responding while the tool
        ' runs.
        oProcess.WaitForExit()
        oProcess.Close()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

    End Sub

    Private Sub bntExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Follows the same check, kill, wait and start order as bntStart_Click, this time for the
    ''' image extractor.
    ''' </summary>
    Private Sub Start2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start2.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\tool\Imgextractor.exe") Then
            MessageBox.Show("Not found " & ControlChars.Quote & "tool\Imgextractor.exe" & ControlChars.Quote, "Erro")
        ElseIf Not System.IO.File.Exists(txtImgFile.Text) Then
            txtImgFile.Text = "Not file"
        Else
            KillApp("Imgextractor")
            WaitForWorker(BackgroundWorker2)
            BackgroundWorker2.RunWorkerAsync(New Object() {txtImgFile.Text, cbShowDos.Checked})
        End If
    End Sub

    ''' <summary>
    ''' Extracts into a folder named "system". That folder is what the Make System.img tab is meant
    ''' to be pointed at. e.Argument holds the image path and the CMD box state.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Dim oProcess As New Process
        oProcess.StartInfo.FileName = Application.StartupPath & "\tool\Imgextractor.exe"
        ' The image path is quoted so that spaces survive. "system" and "-i" are passed unquoted
        ' exactly as written.
        oProcess.StartInfo.Arguments = ControlChars.Quote & e.Argument(0) & ControlChars.Quote & " system -i"
        If e.Argument(1) = False Then
            oProcess.StartInfo.CreateNoWindow = True
            oProcess.StartInfo.UseShellExecute = False
        End If
        oProcess.Start()
        oProcess.WaitForExit()
        oProcess.Close()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so reading txtImgFile.Text is allowed here. It rewrites
    ''' size_input.txt with the extracted image's length even when DoWork ended with an error.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        Dim intFileLength As ULong
        Dim sizePath As String = Application.StartupPath & "\size_input.txt"
        Dim sizeFile As System.IO.StreamWriter
        intFileLength = My.Computer.FileSystem.GetFileInfo(txtImgFile.Text).Length
        sizeFile = New System.IO.StreamWriter(sizePath)
        sizeFile.Write(intFileLength)
        sizeFile.Close()
    End Sub

    ''' <summary>
    ''' Uses Directory.Exists because make_ext4fs takes a source folder rather than a file.
    ''' </summary>
    Private Sub Start3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start3.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\tool\make_ext4fs.exe") Then
            MessageBox.Show("Not found " & ControlChars.Quote & "tool\make_ext4fs.exe" & ControlChars.Quote, "Erro")
        ElseIf Not System.IO.Directory.Exists(txtSys.Text) Then
            txtSys.Text = "Not Folder"
        Else
            KillApp("make_ext4fs")
            WaitForWorker(BackgroundWorker3)
            BackgroundWorker3.RunWorkerAsync(New Object() {txtSys.Text, cbShowDos.Checked})
        End If
    End Sub

    ''' <summary>
    ''' size_input.txt must exist and hold only a number. It is written when an image is picked or
    ''' extracted, so one of those steps has to come first. e.Argument holds the folder and the CMD
    ''' box state.
    ''' </summary>
    Private Sub BackgroundWorker3_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork
        Dim sizePath As String = Application.StartupPath & "\size_input.txt"
        Dim sizeFile As System.IO.StreamReader
        Dim sizeText As String
        ' Throws if size_input.txt does not exist. An exception here ends DoWork and reaches
        ' BackgroundWorker3_RunWorkerCompleted as e.Error.
        sizeFile = New System.IO.StreamReader(sizePath)
        sizeText = sizeFile.ReadToEnd
        ' CDbl throws on empty or non-numeric text, and that exception is likewise reported
        ' through e.Error.
        Dim imgSize As Double = CDbl(sizeText)
        sizeFile.Close()

        Dim oProcess As New Process
        oProcess.StartInfo.FileName = Application.StartupPath & "\tool\make_ext4fs.exe"
        ' Passes the file_contexts file from the startup folder after -S, the recorded length
        ' after -l and "system" after -a. The relative output new_system.img comes next and the
        ' source folder is last. A length of 1073741824 is concatenated as the text 1073741824.
        oProcess.StartInfo.Arguments = " -T 0 -S " & ControlChars.Quote & Application.StartupPath & "\file_contexts" & ControlChars.Quote & " -l " & imgSize & " -a system" & " " & ControlChars.Quote & "new_system.img" & ControlChars.Quote & _
            " " & ControlChars.Quote & e.Argument(0) & ControlChars.Quote
        If e.Argument(1) = False Then
            oProcess.StartInfo.CreateNoWindow = True
            oProcess.StartInfo.UseShellExecute = False
        End If
        oProcess.Start()
        oProcess.WaitForExit()
        oProcess.Close()
    End Sub

    Private Sub BackgroundWorker3_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker3.RunWorkerCompleted
        ' This handler is the only one that reports a worker failure, which for this step covers a
        ' missing or unreadable size_input.txt.
        If e.Error IsNot Nothing Then MessageBox.Show(e.Error.Message, "Erro")
    End Sub

    ''' <summary>
    ''' Picks the .dat file. If system.transfer.list sits in the same folder, it also fills the
    ''' transfer list box; otherwise that box keeps its earlier value.
    ''' </summary>
    Private Sub bntChonFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntChonFile.Click
        Dim dirName As String = ""

        Dim OfD As New OpenFileDialog()
        OfD.InitialDirectory = Application.StartupPath
        OfD.Filter = "DAT Fie|*.dat"
        OfD.Multiselect = False
        OfD.RestoreDirectory = True
        If OfD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtSystem.Text = OfD.FileName
            Label1.Text = "Name: " & System.IO.Path.GetFileName(OfD.FileName) & " (" & GetFileSize(OfD.FileName) & ")"
            dirName = System.IO.Path.GetDirectoryName(OfD.FileName)
            If System.IO.File.Exists(dirName & "\system.transfer.list") Then
                txtTransfer.Text = dirName & "\system.transfer.list"
                Label2.Text = "Name: " & System.IO.Path.GetFileName(txtTransfer.Text) & " (" & GetFileSize(txtTransfer.Text) & ")"
            End If
        End If
    End Sub

    Private Sub bntChonList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntChonList.Click
        Dim OfD As New OpenFileDialog()
        OfD.InitialDirectory = Application.StartupPath
        OfD.Filter = "LIST Fie|*.list"
        OfD.Multiselect = False
        OfD.RestoreDirectory = True
        If OfD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtTransfer.Text = OfD.FileName
            ' Besides the name and size, appends the list file's last write time from GetFileDate,
            ' which is empty if that lookup fails.
            Label2.Text = "Name: " & System.IO.Path.GetFileName(OfD.FileName) & " (" & GetFileSize(OfD.FileName) & ") Ngày tạo: " & GetFileDate(OfD.FileName)

        End If
    End Sub

    ''' <summary>
    ''' The new folder button is off, so only an existing folder can be chosen as the source for
    ''' make_ext4fs.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim fd As New FolderBrowserDialog()
        fd.ShowNewFolderButton = False
        If fd.ShowDialog() = DialogResult.OK Then
            txtSys.Text = fd.SelectedPath
        End If
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        About.Show()
    End Sub

    ''' <summary>
    ''' Shows the image tools by swapping which of the two tab controls is visible.
    ''' </summary>
    Private Sub bntIMG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntIMG.Click
        TabControl2.Visible = False
        TabControl1.Visible = True
    End Sub

    ''' <summary>
    ''' Shows the boot tools and places TabControl2 at the same point in the window.
    ''' </summary>
    Private Sub bntBOOT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntBOOT.Click
        TabControl1.Visible = False
        TabControl2.Visible = True
        TabControl2.Location = New Point(176, 27)
    End Sub

    ''' <summary>
    ''' Picks the image for the rimg2sdat step and shows its name and size.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim OfD As New OpenFileDialog()
        OfD.InitialDirectory = Application.StartupPath
        OfD.Filter = "IMG Fie|*.img"
        OfD.Multiselect = False
        OfD.RestoreDirectory = True
        If OfD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtIMG.Text = OfD.FileName
            Label9.Text = "Name: " & System.IO.Path.GetFileName(OfD.FileName) & " (" & GetFileSize(OfD.FileName) & ")"

        End If
    End Sub

    ''' <summary>
    ''' Follows the same check, kill, wait and start order as the other Start handlers.
    ''' </summary>
    Private Sub Start4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Start4.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\tool\rimg2sdat.exe") Then
            MessageBox.Show("Not found " & ControlChars.Quote & "tool\rimg2sdat.exe" & ControlChars.Quote, "Erro")
        ElseIf Not System.IO.File.Exists(txtIMG.Text) Then
            txtIMG.Text = "Not File"
        Else
            ' Ends any earlier rimg2sdat run, and waits for its worker, before a new one starts.
            KillApp("rimg2sdat")
            WaitForWorker(BackgroundWorker4)
            BackgroundWorker4.RunWorkerAsync(New Object() {txtIMG.Text, cbShowDos.Checked})
        End If
    End Sub

    Private Sub BackgroundWorker4_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker4.DoWork
        Dim oProcess As New Process
        oProcess.StartInfo.FileName = Application.StartupPath & "\tool\rimg2sdat.exe"
        ' Only the image path, e.Argument(0), is passed, so the output names come from rimg2sdat.
        oProcess.StartInfo.Arguments = ControlChars.Quote & e.Argument(0) & ControlChars.Quote
        If e.Argument(1) = False Then
            oProcess.StartInfo.CreateNoWindow = True
            oProcess.StartInfo.UseShellExecute = False
        End If
        oProcess.Start()
        oProcess.WaitForExit()
        oProcess.Close()
    End Sub

    ''' <summary>
    ''' Unpacks without a BackgroundWorker and passes no file argument. bootimg therefore works from
    ''' the current working directory.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\tool\bootimg.exe") Then
            MessageBox.Show("Not found " & ControlChars.Quote & "tool\bootimg.exe" & ControlChars.Quote, "Erro")
        Else
            ' Kills any running bootimg so that only this unpack runs.
            KillApp("bootimg")
            Dim oProcess As New Process
            oProcess.StartInfo.FileName = Application.StartupPath & "\tool\bootimg.exe"
            oProcess.StartInfo.Arguments = " --unpack-bootimg"
            If cbShowDos.Checked = False Then
                oProcess.StartInfo.CreateNoWindow = True
                oProcess.StartInfo.UseShellExecute = False
            End If
            oProcess.Start()
            ' Waits in short steps so that the window keeps handling its messages.
            Do Until oProcess.WaitForExit(100)
                Application.DoEvents()
            Loop
            oProcess.Close()
        End If
       
    End Sub

    ''' <summary>
    ''' Repacks only when boot-old.img exists in the working directory; otherwise the handler does
    ''' nothing after killing bootimg.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\tool\bootimg.exe") Then
            MessageBox.Show("Not found " & ControlChars.Quote & "tool\bootimg.exe" & ControlChars.Quote, "Erro")
        Else
            KillApp("bootimg")
            If System.IO.File.Exists("boot-old.img") Then
                ' RunWorkerAsync returns at once, and the steps below need the repack's output, so
                ' any earlier repack and then this one are waited for.
                WaitForWorker(BackgroundWorker5)
                BackgroundWorker5.RunWorkerAsync(cbShowDos.Checked)
                WaitForWorker(BackgroundWorker5)
            End If

            Dim delfile As String = "boot-old.img"
            ' After a repack, removes boot-old.img and renames boot-new.img to boot.img.
            ' Sleep(3000) blocks the form for three seconds first.
            If System.IO.File.Exists(delfile) Then
                System.IO.File.Delete(delfile)
                Thread.Sleep(3000)
                ' RenameFile throws if boot-new.img is missing or a boot.img already exists. No
                ' Try surrounds it, so such an exception leaves this handler.
                My.Computer.FileSystem.RenameFile("boot-new.img", "boot.img")
            End If

        End If
       
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets a fixed starting window size each time the form loads.
        Me.Size = New Size(654, 376)
    End Sub

    ''' <summary>
    ''' Unlike the other workers, this one receives the check box Boolean alone rather than an
    ''' object array.
    ''' </summary>
    Private Sub BackgroundWorker5_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker5.DoWork
        Dim oProcess As New Process
        oProcess.StartInfo.FileName = Application.StartupPath & "\tool\bootimg.exe"
        oProcess.StartInfo.Arguments = " --repack-bootimg"
        ' e.Argument is the CMD box state.
        If e.Argument = False Then
            oProcess.StartInfo.CreateNoWindow = True
            oProcess.StartInfo.UseShellExecute = False
        End If
        oProcess.Start()
        oProcess.WaitForExit()
        oProcess.Close()
    End Sub
End Class
