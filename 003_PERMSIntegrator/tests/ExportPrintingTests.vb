Imports BitMiracle.LibTiff.Classic

''' <summary>
''' Export printing (issue 11): the jobs print to the PERMSIntegrator TIFF printer, which writes
''' the TIFF to the file PrintJobStarting named. Needs the printer set up (stubs/Printer/setup.sh).
''' </summary>
Public Class ExportPrintingTests

    Private Shared Function TiffPages(ByVal sFile As String) As Integer
        Using oTiff As Tiff = Tiff.Open(sFile, "r")
            Return oTiff.NumberOfDirectories()
        End Using
    End Function

    <Fact>
    Public Sub PrintToTIFF_PrintsTheRtfPagesToTheNamedTiff()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        System.IO.Directory.CreateDirectory(sDir)
        Dim sRtf As String = Path.Combine(sDir, "NGB_1.rtf")
        Dim sTif As String = Path.Combine(sDir, "NGB_1.tif")
        File.WriteAllText(sRtf, "{\rtf1\ansi{\fonttbl{\f0 Courier New;}}\f0\fs20 NGB Form 23, DOE, JOHN\par Points 50\page Page two\par}")
        TestProgram.Use()

        Assert.Empty(TestProgram.Answering(Sub() Call New twRPAM().PrintToTIFF(sRtf, sTif, New twWord)))
        Assert.Equal(2, TiffPages(sTif))
    End Sub

    <Fact>
    Public Sub WaitForPrintJobToComplete_FailsAfterItsLimitWhenNothingPrints()
        PrintJobStarting(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".tif"))
        Dim dStart As Date = Now

        Assert.ThrowsAny(Of Exception)(Sub() WaitForPrintJobToComplete())
        Assert.True((Now - dStart).TotalSeconds >= 60)
    End Sub

End Class
