''' <summary>
''' Builds a date-and-time file name, with colons turned into dashes.
''' </summary>
Public Class utils

    Public Shared Sub get_unique_fname(ByRef filename As String, ByVal extention As String)
        filename = DateString + "-" + TimeString + extention
        filename = Replace(filename, ":", "-")
    End Sub

End Class
