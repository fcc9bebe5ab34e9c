' Stands in for Imgextractor, which MTKExtractor runs as tool\Imgextractor.exe. It extracts the
' files of an ext4 image into a folder under the working folder, creating it:
'   Imgextractor <image> <folder> -i
' It hands on to debugfs from e2fsprogs. Nothing tells what -i means: it is accepted and ignored.
Imports System.IO

Module Imgextractor
    Function Main(ByVal args() As String) As Integer
        Directory.CreateDirectory(args(1))
        Dim debugfs As New Process
        debugfs.StartInfo.FileName = "/usr/sbin/debugfs"
        debugfs.StartInfo.Arguments = "-R ""rdump / " & args(1) & """ """ & args(0) & """"
        debugfs.StartInfo.UseShellExecute = False
        debugfs.Start()
        debugfs.WaitForExit()
        Return debugfs.ExitCode
    End Function
End Module
