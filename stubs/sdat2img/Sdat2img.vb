' Stands in for sdat2img, which MTKExtractor runs as tool\sdat2img.exe. It turns an Android
' system.new.dat and its transfer list into a raw image:
'   sdat2img <transfer list> <new.dat> <image>
' Transfer list: the version (1 to 4), the number of blocks written, for versions 2 and up the
' stash entries and stash size, then one command a line with a range set "n,a1,b1,a2,b2,..." of
' 4096-byte blocks [a,b). Each "new" takes the next blocks of the .dat into its ranges; "erase"
' and "zero" leave zeros. The image ends at the highest block that any command names.
Imports System.IO

Module Sdat2img
    Const BlockSize As Integer = 4096

    Sub Main(ByVal args() As String)
        Dim lines() As String = File.ReadAllLines(args(0))
        Dim newRanges As New List(Of Long())
        Dim lastBlock As Long = 0
        For i As Integer = If(CInt(lines(0)) >= 2, 4, 2) To lines.Length - 1
            Dim fields() As String = lines(i).Split(" "c)
            If fields(0) <> "new" AndAlso fields(0) <> "erase" AndAlso fields(0) <> "zero" Then Continue For
            Dim ranges() As Long = Array.ConvertAll(fields(1).Split(","c), AddressOf Long.Parse)
            For r As Integer = 2 To ranges.Length - 1 Step 2
                lastBlock = Math.Max(lastBlock, ranges(r))
            Next
            If fields(0) = "new" Then newRanges.Add(ranges)
        Next

        Using dat As New BinaryReader(File.OpenRead(args(1))), img As FileStream = File.Create(args(2))
            img.SetLength(lastBlock * BlockSize)
            For Each ranges() As Long In newRanges
                For r As Integer = 1 To ranges.Length - 1 Step 2
                    For block As Long = ranges(r) To ranges(r + 1) - 1
                        Dim data() As Byte = dat.ReadBytes(BlockSize)
                        img.Position = block * BlockSize
                        img.Write(data, 0, data.Length)
                    Next
                Next
            Next
        End Using
    End Sub
End Module
