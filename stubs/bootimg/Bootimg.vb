' Stands in for bootimg, which MTKExtractor runs as tool\bootimg.exe on the working folder:
'   bootimg --unpack-bootimg   splits boot.img into bootimg.cfg, zImage, initrd.img and, where
'                              there is one, stage2.img, then renames boot.img to boot-old.img
'   bootimg --repack-bootimg   builds boot-new.img from those parts
' It hands on to abootimg.
Imports System.IO

Module Bootimg
    Function Main(ByVal args() As String) As Integer
        Select Case args(0)
            Case "--unpack-bootimg"
                Dim status As Integer = Run("-x boot.img")
                If status = 0 Then File.Move("boot.img", "boot-old.img")
                Return status
            Case "--repack-bootimg"
                Return Run("--create boot-new.img -f bootimg.cfg -k zImage -r initrd.img" & If(File.Exists("stage2.img"), " -s stage2.img", ""))
        End Select
        Return 1
    End Function

    Private Function Run(ByVal arguments As String) As Integer
        Dim abootimg As New Process
        abootimg.StartInfo.FileName = "abootimg"
        abootimg.StartInfo.Arguments = arguments
        abootimg.StartInfo.UseShellExecute = False
        abootimg.Start()
        abootimg.WaitForExit()
        Return abootimg.ExitCode
    End Function
End Module
