''' <summary>
''' The BOOT jobs, run through Form1 on a boot.img in the folder that the program runs from.
''' </summary>
Public Class BootTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh Form1 for each test, because xUnit builds a new instance of this class per test.
    ''' </summary>
    Private ReadOnly form As New Form1()
    ''' <summary>
    ''' A random temp folder holds the kernel and ramdisk inputs and the extracted check files, so
    ''' the working folder holds only boot files. Dispose removes it.
    ''' </summary>
    Private ReadOnly scratch As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' 5000 bytes, because the bound 4999 is the last index.
    ''' </summary>
    Private ReadOnly kernel(4999) As Byte
    ''' <summary>
    ''' 3000 bytes.
    ''' </summary>
    Private ReadOnly ramdisk(2999) As Byte

    Public Sub New()
        Environment.CurrentDirectory = Application.StartupPath
        ' Clears the last run's boot files so they can't satisfy an assertion. File.Delete doesn't
        ' throw when a file is missing.
        For Each leftover As String In {"boot.img", "boot-old.img", "boot-new.img", "bootimg.cfg", "zImage", "initrd.img"}
            File.Delete(leftover)
        Next
        Directory.CreateDirectory(scratch)
        ' Seed 3 gives the same bytes on every run. The kernel is filled before the ramdisk.
        Dim bytes As New Random(3)
        bytes.NextBytes(kernel)
        bytes.NextBytes(ramdisk)
        File.WriteAllBytes(Path.Combine(scratch, "kernel"), kernel)
        File.WriteAllBytes(Path.Combine(scratch, "ramdisk"), ramdisk)
        ' Builds boot.img in the working folder. Run waits for abootimg to exit.
        ImageTests.Run("abootimg", "--create boot.img -k " & Path.Combine(scratch, "kernel") & " -r " & Path.Combine(scratch, "ramdisk"))
        form.Show()
        ' Switches to the boot view before any test presses Button5 or Button6.
        form.bntBOOT.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(scratch, True)
    End Sub

    <Fact>
    Public Sub UnpackWritesThePartsAndKeepsBootImgAsBootOld()
        ' Button5 is the unpack job.
        form.Button5.PerformClick()

        Assert.Equal(kernel, File.ReadAllBytes("zImage"))
        Assert.Equal(ramdisk, File.ReadAllBytes("initrd.img"))
        Assert.True(File.Exists("bootimg.cfg"))
        Assert.True(File.Exists("boot-old.img"))
        ' The unpack moved boot.img to boot-old.img rather than copying it.
        Assert.False(File.Exists("boot.img"))
    End Sub

    <Fact>
    Public Sub RepackBuildsBootImgAgainFromTheParts()
        form.Button5.PerformClick()
        ' Button6 repacks.
        form.Button6.PerformClick()

        ' Neither the old nor the new name is left over, so the repacked image must now sit at
        ' boot.img.
        Assert.False(File.Exists("boot-old.img"))
        Assert.False(File.Exists("boot-new.img"))
        Dim check As String = Path.Combine(scratch, "check")
        ' Extracts into the scratch folder under a check prefix, so the working folder's parts
        ' stay untouched.
        ImageTests.Run("abootimg", "-x boot.img " & check & ".cfg " & check & ".kernel " & check & ".ramdisk")
        Assert.Equal(kernel, File.ReadAllBytes(check & ".kernel"))
        Assert.Equal(ramdisk, File.ReadAllBytes(check & ".ramdisk"))
    End Sub
End Class
