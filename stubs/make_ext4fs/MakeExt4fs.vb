' Stands in for make_ext4fs, which MTKExtractor runs as tool\make_ext4fs.exe. It builds an ext4
' image of exactly <bytes> from a folder:
'   make_ext4fs -T <timestamp> -S <file_contexts> -l <bytes> -a <mount point> <image> <folder>
' It hands on to mke2fs and debugfs from e2fsprogs. Each file gets as its security.selinux
' label the context of the last file_contexts line whose pattern matches /<mount point>/<path>,
' and the -T timestamp as its modification time.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Module MakeExt4fs
    Function Main(ByVal args() As String) As Integer
        Dim options As New Dictionary(Of String, String)
        Dim names As New List(Of String)
        Dim i As Integer = 0
        While i < args.Length
            If args(i).StartsWith("-") Then
                options(args(i)) = args(i + 1)
                i += 2
            Else
                names.Add(args(i))
                i += 1
            End If
        End While
        Dim image As String = names(0)
        Dim folder As String = Path.GetFullPath(names(1)).TrimEnd("/"c)
        If Not File.Exists(options("-S")) Then
            Console.Error.WriteLine("make_ext4fs: file_contexts not found: " & options("-S"))
            Return 1
        End If
        If Not Directory.Exists(folder) Then
            Console.Error.WriteLine("make_ext4fs: folder not found: " & folder)
            Return 1
        End If

        ' A line is a pattern, an optional file type and a context.
        Dim contexts As New List(Of String())
        For Each line As String In File.ReadAllLines(options("-S"))
            Dim fields() As String = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If fields.Length >= 2 AndAlso Not fields(0).StartsWith("#") Then
                contexts.Add(New String() {"^(?:" & fields(0) & ")$", fields(fields.Length - 1)})
            End If
        Next

        Dim commands As New StringBuilder
        Dim paths As New List(Of String) From {"/"}
        For Each entry As String In Directory.GetFileSystemEntries(folder, "*", SearchOption.AllDirectories)
            paths.Add(entry.Substring(folder.Length))
        Next
        For Each inImage As String In paths
            Dim context As String = Nothing
            For Each pair As String() In contexts
                If Regex.IsMatch("/" & options("-a") & inImage.TrimEnd("/"c), pair(0)) Then context = pair(1)
            Next
            If context IsNot Nothing Then commands.AppendLine("ea_set """ & inImage & """ security.selinux " & context)
            commands.AppendLine("set_inode_field """ & inImage & """ mtime @" & options("-T"))
        Next
        Dim commandFile As String = Path.GetTempFileName()
        File.WriteAllText(commandFile, commands.ToString())

        Using img As FileStream = File.Create(image)
            img.SetLength(CLng(options("-l")))
        End Using
        Dim status As Integer = Run("/usr/sbin/mke2fs", "-q -F -t ext4 -b 4096 -d """ & folder & """ """ & image & """")
        If status = 0 Then status = Run("/usr/sbin/debugfs", "-w -f """ & commandFile & """ """ & image & """")
        File.Delete(commandFile)
        Return status
    End Function

    Private Function Run(ByVal program As String, ByVal arguments As String) As Integer
        Dim tool As New Process
        tool.StartInfo.FileName = program
        tool.StartInfo.Arguments = arguments
        tool.StartInfo.UseShellExecute = False
        tool.Start()
        tool.WaitForExit()
        Return tool.ExitCode
    End Function
End Module
