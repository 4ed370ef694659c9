''' <summary>
''' Stand-in for the capture program that fed CM_trainer1 the robot's camera frames. Given the run
''' folder's work/ and a folder of BMP frames, it writes the first frame as h11c_right.bmp and
''' h11c_left.bmp; then each time the program leaves req_file.dat it writes the next frame (round
''' and round), then notify.txt, and deletes the request. It is not the capture program.
''' </summary>
Public Class Capture

    Public Shared Sub Main(ByVal args() As String)
        Dim work As String = args(0)
        Dim frames() As String = Directory.GetFiles(args(1), "*.bmp")
        Dim request As String = Path.Combine(work, "req_file.dat")
        Dim frame As Integer = 0

        Array.Sort(frames)
        WriteFrame(work, frames(0))
        Do
            Threading.Thread.Sleep(50)
            If File.Exists(request) Then
                frame = (frame + 1) Mod frames.Length
                WriteFrame(work, frames(frame))
                ' One write, with no truncation, so that the program's watcher sees one change.
                Using notify As New FileStream(Path.Combine(work, "notify.txt"), FileMode.OpenOrCreate)
                    notify.Write(Text.Encoding.ASCII.GetBytes(Format(frame, "00000")), 0, 5)
                End Using
                File.Delete(request)
            End If
        Loop
    End Sub

    Private Shared Sub WriteFrame(ByVal work As String, ByVal frame As String)
        File.Copy(frame, Path.Combine(work, "h11c_right.bmp"), True)
        File.Copy(frame, Path.Combine(work, "h11c_left.bmp"), True)
    End Sub

End Class
