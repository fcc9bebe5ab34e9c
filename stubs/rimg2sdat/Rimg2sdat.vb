' Stands in for rimg2sdat, which MTKExtractor runs as tool\rimg2sdat.exe. It turns a raw image
' into system.new.dat, system.transfer.list and an empty system.patch.dat in the working folder:
'   rimg2sdat <image>
' The transfer list is version 4 with one "new" command over every 4096-byte block, so sdat2img
' gives back the same image.
Imports System.IO

Module Rimg2sdat
    Const BlockSize As Integer = 4096

    Sub Main(ByVal args() As String)
        Dim blocks As Long
        Using img As FileStream = File.OpenRead(args(0)), dat As FileStream = File.Create("system.new.dat")
            img.CopyTo(dat)
            blocks = (dat.Length + BlockSize - 1) \ BlockSize
            dat.SetLength(blocks * BlockSize)
        End Using
        File.WriteAllText("system.transfer.list", "4" & vbLf & blocks & vbLf & "0" & vbLf & "0" & vbLf & "new 2,0," & blocks & vbLf)
        File.WriteAllBytes("system.patch.dat", New Byte() {})
    End Sub
End Module
