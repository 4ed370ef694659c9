''' <summary>
''' Exchanges bytes with a robot over frmMain's SerialPort1. write_command sends one byte and
''' expects the robot to echo it back. The read methods poll BytesToRead under Application.DoEvents
''' until enough bytes arrive or ReadTimeout milliseconds pass. Integers travel high byte first, so
''' write_int and read_int mirror each other.
''' </summary>
Public Class SIO

    Public Shared Sub stop_moving()
        write_command("0")
    End Sub
    'send chr to robot and receive back same chr from robot
    Public Shared Sub write_command(ByVal command As Char)
        Dim d(64), r(64) As Byte
        d(0) = Asc(command)
        frmMain.SerialPort1.Write(d, 0, 1)
        Dim limit As Date = Now.AddMilliseconds(frmMain.SerialPort1.ReadTimeout)
        Try
            ' This ends when a byte arrives or the read timeout has passed, and DoEvents keeps the
            ' form responding meanwhile.
            Do
                Application.DoEvents()
            Loop Until frmMain.SerialPort1.BytesToRead >= 1 Or Now > limit
            ' The loop may end on the deadline, so the count is checked again; the exception leads
            ' to the handler, which returns before the echo comparison.
            If frmMain.SerialPort1.BytesToRead < 1 Then Throw New TimeoutException()
            frmMain.SerialPort1.Read(r, 0, 1)

        Catch e As TimeoutException
            MsgBox("通信エラーです。ロボットが規定時間以内に応答しません")
            Exit Sub
        End Try
        ' A byte that differs from the one sent only shows a message, and the method still returns
        ' normally.
        If d(0) <> r(0) Then
            MsgBox("通信エラーです。ロボットがコマンドに正しく応答しません")
        End If

    End Sub
    Public Shared Sub write_char(ByVal data As Integer)
        Dim d(64) As Byte

        d(0) = data
        frmMain.SerialPort1.Write(d, 0, 1)

    End Sub
    Public Shared Sub read_char(ByRef data As Integer)
        Dim r(64) As Byte
        Dim limit As Date = Now.AddMilliseconds(frmMain.SerialPort1.ReadTimeout)
        Try
            Do
                Application.DoEvents()
            Loop Until frmMain.SerialPort1.BytesToRead >= 1 Or Now > limit
            If frmMain.SerialPort1.BytesToRead < 1 Then Throw New TimeoutException()
            frmMain.SerialPort1.Read(r, 0, 1)
            data = r(0)

        Catch e As TimeoutException

            ' On timeout, data keeps whatever value the caller passed in.
            Exit Sub
        End Try

    End Sub


    Public Shared Sub write_int(ByVal input_str As String)
        Dim d(64) As Byte
        Dim data As Integer

        data = Val(input_str)
        ' Splits the value high byte first: "300" gives d(0) = Int(300/256) = 1 and d(1) = 300 -
        ' 256 = 44, and values outside 0 to 65535 do not fit.
        d(0) = Int(data / 256)
        d(1) = data - Int(data / 256) * 256
        frmMain.SerialPort1.Write(d, 0, 2)

    End Sub
    Public Shared Sub read_int(ByRef data As Integer)
        Dim r(64) As Byte
        Dim limit As Date = Now.AddMilliseconds(frmMain.SerialPort1.ReadTimeout)
        Try
            Do
                Application.DoEvents()
            Loop Until frmMain.SerialPort1.BytesToRead >= 2 Or Now > limit
            If frmMain.SerialPort1.BytesToRead < 2 Then Throw New TimeoutException()
            frmMain.SerialPort1.Read(r, 0, 2)
            ' Rebuilds the value high byte first, so bytes 1 and 44 give 300.
            data = r(0) * 256 + r(1)
        Catch e As TimeoutException

            Exit Sub
        End Try

    End Sub


End Class
