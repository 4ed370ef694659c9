''' <summary>
''' Stand-in for the robot board and its recognition chip, for CM_trainer1 on a machine without the
''' hardware. It speaks the program's serial frame on its standard input and output (socat joins
''' them to the pseudo-terminal that the program opens as COM1), keeps the neurons and computes
''' every answer from what the program sent, as ../shared/board.md describes. It is not the board.
''' </summary>
Public Class Board

    Private Class Neuron
        Public context As Integer
        Public component(255) As Integer
        Public aif As Integer
        Public cat As Integer
        Public degenerated As Boolean
    End Class

    Const NCR As Integer = 0, COMP As Integer = 1, LCOMP As Integer = 2, DIST As Integer = 3
    Const CAT As Integer = 4, AIF As Integer = 5, MINIF As Integer = 6, MAXIF As Integer = 7
    Const NID As Integer = 10, GCR As Integer = 11, RESETCHAIN As Integer = 12, NSR As Integer = 13
    Const NCOUNT As Integer = 15

    Shared neurons As New List(Of Neuron)
    Shared vector(255) As Integer
    Shared index As Integer
    Shared context As Integer
    Shared minif_value As Integer = 2, maxif_value As Integer = &H4000, gcr_value As Integer = 1
    Shared nsr_value As Integer, status As Integer
    ' Firing neurons of the last vector, nearest first, and the one the last DIST read gave.
    Shared firing As New List(Of KeyValuePair(Of Integer, Neuron))
    Shared fired_read As Integer
    Shared last_read As Neuron
    ' Save-and-restore mode: the neuron that reads point at, and the one that writes fill.
    Shared chain As Integer
    Shared restoring As New Neuron

    Shared input As IO.Stream = Console.OpenStandardInput()
    Shared output As IO.Stream = Console.OpenStandardOutput()

    Public Shared Sub Main()
        Dim command, mode, register As Integer

        Do
            command = input.ReadByte()
            If command < 0 Then Exit Do
            output.WriteByte(command)
            output.Flush()
            If command = Asc("a") Then
                mode = input.ReadByte()
                register = input.ReadByte()
                If mode = 2 Then
                    WriteRegister(register, input.ReadByte() * 256 + input.ReadByte())
                ElseIf mode = 3 Then
                    Dim data As Integer = ReadRegister(register)
                    output.WriteByte(data \ 256)
                    output.WriteByte(data Mod 256)
                    output.Flush()
                End If
            End If
        Loop
    End Sub

    Private Shared ReadOnly Property SaveRestoreMode() As Boolean
        Get
            Return (nsr_value And &H10) <> 0
        End Get
    End Property

    Private Shared Function Distance(ByVal n As Neuron) As Integer
        Dim i, d, total As Integer
        For i = 0 To 255
            d = Math.Abs(vector(i) - n.component(i))
            If (gcr_value And &H80) <> 0 Then
                total = Math.Max(total, d)
            Else
                total = total + d
            End If
        Next i
        Return total
    End Function

    Private Shared Sub Recognize()
        Dim n As Neuron
        Dim d As Integer
        Dim categories As New HashSet(Of Integer)

        firing.Clear()
        ' Every neuron is compared, and Learn does the same, whatever the neuron's context; on the
        ' CogniMem chip only neurons whose context matches the global context in GCR take part, so
        ' a context written through NCR changes no recognition or learning here.
        For Each n In neurons
            d = Distance(n)
            If (nsr_value And &H20) <> 0 Or d < n.aif Then
                firing.Add(New KeyValuePair(Of Integer, Neuron)(d, n))
                categories.Add(n.cat)
            End If
        Next
        firing = firing.OrderBy(Function(f) f.Key).ToList()
        fired_read = 0
        last_read = Nothing
        If categories.Count = 1 Then
            status = 8
        ElseIf categories.Count > 1 Then
            status = 4
        Else
            status = 0
        End If
    End Sub

    Private Shared Sub Learn(ByVal category As Integer)
        Dim n As Neuron
        Dim d As Integer
        Dim known As Boolean = False
        Dim nearest_other As Integer = maxif_value

        For Each n In neurons
            d = Distance(n)
            If n.cat <> category Then
                nearest_other = Math.Min(nearest_other, d)
                If d < n.aif Then
                    n.aif = Math.Max(d, minif_value)
                    If n.aif = minif_value Then n.degenerated = True
                End If
            ElseIf d < n.aif Then
                known = True
            End If
        Next
        If category = 0 Or known Then Exit Sub
        n = New Neuron With {.context = context, .cat = category, .aif = Math.Max(nearest_other, minif_value)}
        Array.Copy(vector, n.component, 256)
        neurons.Add(n)
    End Sub

    Private Shared Sub WriteRegister(ByVal register As Integer, ByVal data As Integer)
        Select Case register
            Case NCR
                context = data
                restoring.context = data
            Case COMP, LCOMP
                If SaveRestoreMode Then
                    restoring.component(index) = data
                Else
                    vector(index) = data
                End If
                index = (index + 1) Mod 256
                If register = LCOMP Then
                    index = 0
                    Recognize()
                End If
            Case DIST ' INDEXCOMP
                index = data Mod 256
            Case CAT
                If SaveRestoreMode Then
                    restoring.cat = data And &H7FFF
                    restoring.degenerated = (data And &H8000) <> 0
                    neurons.Add(restoring)
                    restoring = New Neuron
                    index = 0
                Else
                    Learn(data)
                End If
            Case AIF
                restoring.aif = data
            Case MINIF
                minif_value = data
            Case MAXIF
                maxif_value = data
            Case GCR
                gcr_value = data
            Case RESETCHAIN
                chain = 0
                index = 0
            Case NSR
                nsr_value = data And Not 12
            Case NCOUNT ' FORGET
                neurons.Clear()
                firing.Clear()
                status = 0
                minif_value = 2
                maxif_value = &H4000
        End Select
    End Sub

    Private Shared Function ReadRegister(ByVal register As Integer) As Integer
        Dim pointed As Neuron = Nothing
        If SaveRestoreMode And chain < neurons.Count Then pointed = neurons(chain)

        Select Case register
            Case NCR
                If pointed IsNot Nothing Then Return pointed.context
            Case COMP
                If pointed IsNot Nothing Then
                    index = index + 1
                    Return pointed.component(index - 1)
                End If
            Case DIST
                If fired_read >= firing.Count Then
                    last_read = Nothing
                    Return 65535
                End If
                last_read = firing(fired_read).Value
                fired_read = fired_read + 1
                Return firing(fired_read - 1).Key
            Case CAT
                If SaveRestoreMode Then
                    chain = chain + 1
                    index = 0
                Else
                    pointed = last_read
                End If
                If pointed IsNot Nothing Then Return pointed.cat Or If(pointed.degenerated, &H8000, 0)
            Case AIF
                If pointed IsNot Nothing Then Return pointed.aif
            Case MINIF
                Return minif_value
            Case MAXIF
                Return maxif_value
            Case NID
                If Not SaveRestoreMode Then pointed = last_read
                If pointed IsNot Nothing Then Return neurons.IndexOf(pointed) + 1
            Case GCR
                Return gcr_value
            Case NSR
                Return nsr_value Or status
            Case NCOUNT
                Return neurons.Count
        End Select
        Return 0
    End Function

End Class
