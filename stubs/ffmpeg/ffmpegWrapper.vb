' Stand-in for ffmpeg.exe, which the program runs from its own folder (frmHedCam, frmHedCamExport).
' Under Mono this small program, built as ffmpeg.exe beside ValreRa.exe, hands its arguments on
' to Debian's /usr/bin/ffmpeg and returns its exit code. Two changes are made on the way:
' backslashes in paths become slashes, and -sameq (an option that newer ffmpeg no longer has) is
' left out, so the encoder's own quality is used.
Module ffmpegWrapper

    Function Main(ByVal args As String()) As Integer
        Dim arguments As String = ""
        For Each a As String In args
            If a <> "-sameq" Then arguments = arguments & " """ & a.Replace("\", "/") & """"
        Next
        Dim ps As New Process
        ps.StartInfo.FileName = "/usr/bin/ffmpeg"
        ps.StartInfo.Arguments = arguments
        ps.StartInfo.UseShellExecute = False
        ps.Start()
        ps.WaitForExit()
        Return ps.ExitCode
    End Function

End Module
