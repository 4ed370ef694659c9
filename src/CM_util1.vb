''' <summary>
''' Moves recognition results and stored records between the CM_IO device interface, log strings and
''' a comma-separated text file. RecognizeVector writes a vector, reads the status flags, then
''' collects distance and category pairs into a log and a result array. SaveKnowledge and
''' RestoreKnowledge both set bit &amp;H10 of the read_NSR value before they stream records, and
''' clear it afterwards. Both use the same file layout in a fixed order: two ROI lines, then for
''' each record a context line, 256 component lines, and aif, id, cat and category comment lines.
''' </summary>
Public Class CM_util1
    ''' <summary>
    ''' The caller must size result_set to hold every pair, because result_num counts entries from
    ''' index 0. Each entry is "dist,cat", so distance 12 and category 3 give "12,3".
    ''' </summary>
    Public Shared Sub RecognizeVector(ByVal vector() As Int32, ByVal vector_num As Int32, ByRef log_str As String, ByRef result_set() As String, ByRef result_num As Int32, ByRef identified As Int32, ByRef uncertain As Int32)
        Dim cat As Int32
        Dim dist As Int32

        CM_IO.write_components(vector, vector_num)
        CM_IO.read_reco_status(uncertain, identified)
        log_str = ""
        log_str = log_str & "------<< Start >>-----" & vbCrLf
        log_str = log_str & "Uncurtain = " & Format(uncertain, "") & vbCrLf
        log_str = log_str & "Identified = " & Format(identified, "") & vbCrLf
        ' reading RESULTS
        ' 認識できているか？
        result_num = 0
        ' When both flags are zero, result_num stays 0 and result_set is left untouched.
        If uncertain = 0 And identified = 0 Then
            log_str = log_str & "認識できませんでした。" & vbCrLf
        Else
            log_str = log_str & "-----<< Result >>-----" & vbCrLf
            If identified = 0 Then
                ' Pairs are read until the distance is 65535, which marks the end of the list and
                ' is not stored. For example, the reads (5,2), (9,4), (65535,x) leave result_num
                ' at 2.
                Do
                    ' read results on display
                    CM_IO.read_DIST_CAT(dist, cat)
                    If dist <> 65535 Then
                        log_str = log_str & "Distance = " & Format(dist, "") & vbCrLf
                        log_str = log_str & "Category = " & Format(cat, "") & vbCrLf
                        log_str = log_str & "----------------------" & vbCrLf
                        result_set(result_num) = Format(dist, "") & "," & Format(cat, "")
                        result_num = result_num + 1
                    End If
                Loop Until dist = 65535
            Else ' 正確に認識できた場合には距離とカテゴリーを一度読み込めばよい
                ' When identified is non-zero, exactly one pair is read, and it is not checked for
                ' 65535.
                CM_IO.read_DIST_CAT(dist, cat)
                log_str = log_str & "Distance = " & Format(dist, "") & vbCrLf
                log_str = log_str & "Category = " & Format(cat, "") & vbCrLf
                log_str = log_str & "----------------------" & vbCrLf
                result_set(result_num) = Format(dist, "") & "," & Format(cat, "")
                result_num = result_num + 1
            End If
        End If
    End Sub
    Public Shared Sub SaveKnowledge(ByRef filename As String)
        Dim i, regi, cat, aif As Int32
        Dim component(256) As Int32
        Dim id As Int32
        Dim nsr As Int32

        FileOpen(1, filename, OpenMode.Output)
        CM_IO.read_NSR(nsr)
        ' The Or sets bit &H10 and keeps the other bits, so &H01 becomes &H11; the And with &HEF
        ' below turns &H11 back into &H01.
        nsr = nsr Or &H10
        CM_IO.write_NSR(nsr)
        ' Records are read from the start of the sequence after write_ResetChain(0).
        CM_IO.write_ResetChain(0)
        Print(1, "ROI Height,")
        PrintLine(1, values.ROI_height)
        Print(1, "ROI Width,")
        PrintLine(1, values.ROI_width)
        ' Each pass reads NCR, 256 components, AIF, NID and CAT in that order. The first record
        ' whose cat is 0 ends the loop and is not written.
        Do
            CM_IO.read_NCR(regi)
            For i = 0 To 255
                CM_IO.read_component(component(i))
            Next i
            CM_IO.read_AIF(aif)
            CM_IO.read_NID(id)
            CM_IO.read_CAT(cat)
            If cat <> 0 Then
                Print(1, "context,")
                PrintLine(1, regi)
                For i = 0 To 255
                    Print(1, "component,")
                    PrintLine(1, component(i))
                Next i
                Print(1, "aif,")
                PrintLine(1, aif)
                Print(1, "id,")
                PrintLine(1, id)
                Print(1, "cat,")
                PrintLine(1, cat)
                Print(1, "カテゴリー情報,")
                PrintLine(1, values.cat_comment(cat And &H7FFF))
            End If
        Loop Until cat = 0
        CM_IO.read_NSR(nsr)
        nsr = nsr And &HEF
        CM_IO.write_NSR(nsr)
        FileClose(1)
    End Sub
    Public Shared Sub RestoreKnowledge(ByVal filename As String)
        Dim component(256) As Int32
        Dim i, regi, cat, aif As Int32
        Dim s As String
        Dim stringList() As String
        Dim id As Int32
        Dim nsr As Int32

        FileOpen(1, filename, OpenMode.Input)
        Try
            CM_IO.write_forget()
            CM_IO.read_NSR(nsr)
            nsr = nsr Or &H10
            CM_IO.write_NSR(nsr)
            s = LineInput(1)
            stringList = s.Split(","c)
            ' The header line is consumed even when its label does not match, and in that case the
            ' ROI value keeps its current setting.
            If stringList(0) = "ROI Height" Then
                values.ROI_height = Val(stringList(1))
            End If
            s = LineInput(1)
            stringList = s.Split(","c)
            If stringList(0) = "ROI Width" Then
                values.ROI_width = Val(stringList(1))
            End If
            ' Each pass consumes exactly 261 lines: 1 context line, 256 component lines and 4
            ' trailing lines. A line whose label does not match still counts, and the variable
            ' keeps its value from the previous record.
            Do Until EOF(1)
                s = LineInput(1)
                stringList = s.Split(","c)
                If stringList(0) = "context" Then
                    regi = Val(stringList(1))
                End If
                For i = 0 To 255
                    s = LineInput(1)
                    stringList = s.Split(","c)
                    If stringList(0) = "component" Then
                        component(i) = Val(stringList(1))
                    End If
                Next i
                s = LineInput(1)
                stringList = s.Split(","c)
                If stringList(0) = "aif" Then
                    aif = Val(stringList(1))
                End If
                s = LineInput(1)
                stringList = s.Split(","c)
                If stringList(0) = "id" Then
                    id = Val(stringList(1))
                End If
                s = LineInput(1)
                stringList = s.Split(","c)
                If stringList(0) = "cat" Then
                    cat = Val(stringList(1))
                End If
                s = LineInput(1)
                stringList = s.Split(","c)
                If stringList(0) = "カテゴリー情報" Then
                    values.cat_comment(cat And &H7FFF) = stringList(1)
                    ' Str adds a leading space for non-negative numbers, so category 3 with the
                    ' comment "apple" appears as " 3,apple".
                    frmMain.cmbCatList.Items.Add(Str(cat And &H7FFF) & "," & stringList(1))
                End If
                ' Writes follow the same NCR, components, AIF order used when saving, with
                ' write_CAT last.
                CM_IO.write_NCR(regi)
                For i = 0 To 255
                    CM_IO.write_component(component(i))
                Next i
                CM_IO.write_AIF(aif)
                CM_IO.write_CAT(cat)
            Loop
            ' A file without neurons adds no category to choose.
            If frmMain.cmbCatList.Items.Count > 0 Then
                frmMain.cmbCatList.Text = frmMain.cmbCatList.Items.Item(0)
            End If
        Finally
            ' The file is closed and the chip leaves restore mode even when a line or the serial
            ' line fails.
            FileClose(1)
            CM_IO.read_NSR(nsr)
            nsr = nsr And &HEF
            CM_IO.write_NSR(nsr)
        End Try
    End Sub
End Class
