''' <summary>The rules that the jobs rest on: what the program reads from the board and how.</summary>
Public Class Rules

    <Fact>
    Public Sub UncertainRecognitionListsEveryFiringNeuronNearestFirst()
        Running.Run(Sub(form)
                        Dim log As String = ""
                        Dim results(1024) As String
                        Dim count, identified, uncertain As Integer
                        Running.Aim(Running.Picture(0, 0, 0), 100, 100)
                        form.txtCatNum.Text = "1"
                        form.txtCatComment.Text = "dark"
                        form.btnLearn.PerformClick()
                        ' Four white cells: the dark neuron shrinks to 924 and the new one gets 924.
                        Running.Aim(Running.Picture(104, 104, 4), 100, 100)
                        form.txtCatNum.Text = "2"
                        form.txtCatComment.Text = "dot"
                        form.btnLearn.PerformClick()
                        ' Two of the four cells dark again: 462 from each, so both fire.
                        values.vector(2 * 16 + 2) = 24
                        values.vector(2 * 16 + 3) = 24
                        CM_util1.RecognizeVector(values.vector, values.vector_num, log, results, count, identified, uncertain)
                        Assert.Equal({1, 0, 2}, {uncertain, identified, count})
                        Assert.Equal({"462,1", "462,2"}, results.Take(2))
                        form.btnRecognize.PerformClick()
                        Assert.EndsWith("Category = 2" & vbCrLf & "----------------------" & vbCrLf & "dark", form.TextBox1.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub DegeneratedNeuronIsReadWithoutBit15AndSavedAndRestored()
        Dim file As String = Nothing
        Running.Run(Sub(form)
                        Dim log As String = ""
                        Dim results(1024) As String
                        Dim count, identified, uncertain As Integer
                        Running.Aim(Running.Picture(110, 110, 12), 100, 100)
                        form.txtCatNum.Text = "1"
                        form.txtCatComment.Text = "first"
                        form.btnLearn.PerformClick()
                        ' The same vector under another category shrinks the first neuron to MINIF.
                        form.txtCatNum.Text = "2"
                        form.txtCatComment.Text = "second"
                        form.btnLearn.PerformClick()
                        CM_util1.RecognizeVector(values.vector, values.vector_num, log, results, count, identified, uncertain)
                        Assert.Equal({"0,1", "0,2"}, results.Take(2))
                        form.btnSave.PerformClick()
                        file = Path.GetFullPath(form.TextBox1.Text)
                    End Sub)
        Assert.Contains("cat, 32769 ", IO.File.ReadAllLines(file))
        Running.Answer(Sub(form) form.btnLoad.PerformClick(), file)
        Running.Proceed(Sub(form)
                            Dim cat As Integer
                            Assert.Contains(" 1,first", form.cmbCatList.Items.Cast(Of String)())
                            CM_IO.read_NCOUNT(cat)
                            Assert.Equal(2, cat)
                            form.btnRecognize.PerformClick()
                            Assert.EndsWith("first", form.TextBox1.Text)
                        End Sub)
    End Sub

    <Fact>
    Public Sub TheLastComponentEndsTheVector()
        Running.Run(Sub(form)
                        Dim log As String = ""
                        Dim results(1024) As String
                        Dim count, identified, uncertain As Integer
                        Running.Aim(Running.Picture(110, 110, 12), 100, 100)
                        form.txtCatNum.Text = "1"
                        form.btnLearn.PerformClick()
                        values.vector(255) = values.vector(255) + 1
                        CM_util1.RecognizeVector(values.vector, 256, log, results, count, identified, uncertain)
                        Assert.Equal("1,1", results(0))
                    End Sub)
    End Sub

End Class
