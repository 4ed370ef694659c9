''' <summary>
''' Each shared method sends one or more register requests over SIO and returns any value through a
''' ByRef argument. Every request follows the same sequence: command "a", then a code byte, then a
''' register identifier taken from values, and finally one integer. Readers send code 3 and then
''' read the integer back, while writers send code 2 and then write the integer. No state is kept
''' between calls, so each request stands alone. A few methods chain several requests:
''' write_components, read_DIST_CAT and write_forget.
''' </summary>
Public Class CM_IO

#Region " NCR "

    Public Shared Sub read_NCR(ByRef data As Integer)

        ' The register is named before read_int runs, so the value comes back only after a
        ' complete request; reordering these calls would send an incomplete request.
        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_NCR)
        SIO.read_int(data)

    End Sub

    Public Shared Sub write_NCR(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_NCR)
        SIO.write_int(data)

    End Sub

#End Region

#Region " COMP "

    Public Shared Sub read_component(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_COMP)
        SIO.read_int(data)

    End Sub

    Public Shared Sub write_component(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_COMP)
        SIO.write_int(data)

    End Sub

    ''' <summary>
    ''' Sends the values as separate requests: every element except the last goes to CM_COMP, and
    ''' the final one goes to CM_LCOMP. The vector must hold at least vector_num elements.
    ''' </summary>
    Public Shared Sub write_components(ByVal vector() As Integer, ByVal vector_num As Integer)

        Dim i As Integer
        ' For vector_num = 4, the loop sends vector(0) to vector(2). On exit, i is left at 3.
        For i = 0 To vector_num - 2

            SIO.write_command("a")
            SIO.write_char(2)
            SIO.write_char(values.CM_COMP)
            SIO.write_int(vector(i))
        Next

        ' This depends on i holding vector_num - 1 after the loop. With vector_num = 1 the loop
        ' body never runs, i stays 0, and vector(0) is sent to CM_LCOMP.
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_LCOMP)
        SIO.write_int(vector(i))


    End Sub

    Public Shared Sub write_INDEX(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_INDEXCOMP)
        SIO.write_int(data)

    End Sub

#End Region

#Region " DIST_CAT "
    Public Shared Sub read_DIST_CAT(ByRef distance As Integer, ByRef category As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_DIST)
        SIO.read_int(distance)

        ' Distance and category are two separate requests, and distance is always read first.
        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_CAT)
        SIO.read_int(category)
        ' Only the low 15 bits of the category are kept, so &H8005 becomes 5. read_CAT returns the
        ' raw value without this mask.
        category = (category And &H7FFF)

    End Sub

#End Region

#Region " CAT "
    Public Shared Sub read_CAT(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_CAT)
        SIO.read_int(data)

    End Sub

    Public Shared Sub write_CAT(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_CAT)
        SIO.write_int(data)

    End Sub
#End Region

#Region " AIF "

    Public Shared Sub read_AIF(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_AIF)
        SIO.read_int(data)

    End Sub

    Public Shared Sub write_AIF(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_AIF)
        SIO.write_int(data)

    End Sub

    Public Shared Sub read_MINIF(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_MINIF)
        SIO.read_int(data)

    End Sub

    Public Shared Sub write_MINIF(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_MINIF)
        SIO.write_int(data)

    End Sub

    Public Shared Sub read_MAXIF(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_MAXIF)
        SIO.read_int(data)

    End Sub

    Public Shared Sub write_MAXIF(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_MAXIF)
        SIO.write_int(data)

    End Sub

#End Region

#Region " NID "


    Public Shared Sub read_NID(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_NID)
        SIO.read_int(data)

    End Sub

#End Region

#Region " GCR "

    Public Shared Sub read_GCR(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_GCR)
        SIO.read_int(data)

    End Sub

    Public Shared Sub write_GCR(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_GCR)
        SIO.write_int(data)

    End Sub

#End Region

#Region " RESETCHAIN "

    Public Shared Sub write_ResetChain(ByVal data As Integer)
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_RESETCHAIN)
        SIO.write_int(data)

    End Sub
#End Region

#Region " NSR "

    ''' <summary>
    ''' A single CM_NSR read is split into two 0/1 flags. read_NSR returns the same register
    ''' unsplit.
    ''' </summary>
    Public Shared Sub read_reco_status(ByRef uncertain As Integer, ByRef identified As Integer)
        Dim status As Integer
        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_NSR)
        SIO.read_int(status)

        ' Bit value 4 sets uncertain and bit value 8 sets identified. A status of 12 gives 1 and
        ' 1, and a status of 8 gives 0 and 1. Other bits are ignored.
        uncertain = status And 4
        If (uncertain <> 0) Then uncertain = 1

        identified = status And 8
        If (identified <> 0) Then identified = 1
    End Sub

    Public Shared Sub read_NSR(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_NSR)
        SIO.read_int(data)

    End Sub

    ''' <summary>
    ''' write_forget also writes 0 to this register as its last step.
    ''' </summary>
    Public Shared Sub write_NSR(ByVal data As Integer)

        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_NSR)
        SIO.write_int(data)

    End Sub

#End Region

    ''' <summary>
    ''' Forget
    ''' </summary>
    Public Shared Sub write_forget()

        ' CLEAR IGNORED NEURONS
        SIO.write_command("a")
        ' All three requests write the value 0 and are sent in this fixed order. The NSR clear
        ' comes after the forget request.
        SIO.write_char(2)
        SIO.write_char(values.CM_ROIINIT)
        SIO.write_int(0)

        ' FORGET
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_FORGET)
        SIO.write_int(0)

        ' CLEAR NSR
        SIO.write_command("a")
        SIO.write_char(2)
        SIO.write_char(values.CM_NSR)
        SIO.write_int(0)

    End Sub


    ''' <summary>
    ''' This is the same read request shape as the other readers, applied to CM_NCOUNT.
    ''' </summary>
    Public Shared Sub read_NCOUNT(ByRef data As Integer)

        SIO.write_command("a")
        SIO.write_char(3)
        SIO.write_char(values.CM_NCOUNT)
        SIO.read_int(data)

    End Sub

End Class
