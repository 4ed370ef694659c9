''' <summary>The rules that the jobs rest on: what the program reads from the board and how.</summary>
Public Class Rules

    <Fact>
    Public Sub UncertainRecognitionListsEveryFiringNeuronNearestFirst()
        Running.Run(Sub(form)
                        Dim uncertain, identified As Integer
                        Running.Teach(Running.Picture(0, 0, 0), 100, 100, 1, "dark")
                        ' Four white cells: the dark neuron shrinks to 924 and the new one gets 924.
                        Running.Teach(Running.Picture(104, 104, 4), 100, 100, 2, "dot")
                        ' Two of the four cells dark again: 462 from each, so both fire.
                        values.vector(2 * 16 + 2) = 24
                        values.vector(2 * 16 + 3) = 24
                        ' Each neuron is 2 * 231 = 462 away, below both fields of 924, so both
                        ' fire; at equal distances the order of teaching stays, so dark comes
                        ' first.
                        Assert.Equal({"462,1", "462,2"}, Running.Recognise(uncertain, identified))
                        ' Two different categories fire, so the board reports uncertain and not
                        ' identified.
                        Assert.Equal({1, 0}, {uncertain, identified})
                        form.btnRecognize.PerformClick()
                        Assert.EndsWith("Category = 2" & vbCrLf & "----------------------" & vbCrLf & "dark", form.TextBox1.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub DegeneratedNeuronIsReadWithoutBit15AndSavedAndRestored()
        Dim file As String = Nothing
        Running.Run(Sub(form)
                        Running.Teach(Running.Picture(110, 110, 12), 100, 100, 1, "first")
                        ' The same vector under another category shrinks the first neuron to MINIF.
                        Running.Teach(Running.Picture(110, 110, 12), 100, 100, 2, "second")
                        ' The second teach meets the first neuron at distance 0, so its field
                        ' falls to max(0, 2) = 2 and it is marked degenerated; the new neuron also
                        ' gets 2, and both fire at 0 with category 1, not 32769.
                        Assert.Equal({"0,1", "0,2"}, Running.Recognise())
                        form.btnSave.PerformClick()
                        file = Path.GetFullPath(form.TextBox1.Text)
                    End Sub)
        ' The saved file keeps bit 15 on the category: 32768 + 1 = 32769.
        Assert.Contains("cat, 32769 ", IO.File.ReadAllLines(file))
        Running.Answer(Sub(form) form.btnLoad.PerformClick(), file)
        Running.Proceed(Sub(form)
                            Dim count As Integer
                            Assert.Contains(" 1,first", form.cmbCatList.Items.Cast(Of String)())
                            ' Both neurons come back from the file, and the recognition still ends
                            ' with the first one's comment.
                            CM_IO.read_NCOUNT(count)
                            Assert.Equal(2, count)
                            form.btnRecognize.PerformClick()
                            Assert.EndsWith("first", form.TextBox1.Text)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ABoardThatAnswersShortOrNotAtAllTimesOut()
        Dim line As String = Path.GetFullPath("short")
        ' It echoes the first command and gives one byte of a read's two, then says nothing.
        Dim board As Process = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & line &
            " ""SYSTEM:head -c 1 >/dev/null; printf a; head -c 2 >/dev/null; printf x; sleep 10""") With {.UseShellExecute = False})
        ' count starts at 7, so the final check shows that neither failed read wrote it.
        Dim count As Integer = 7
        Try
            ' socat makes the link only once its pseudo-terminal exists, so the steps wait for the
            ' link to appear.
            Do Until File.Exists(line)
                Threading.Thread.Sleep(100)
            Loop
            Running.Run(Sub(form)
                            form.btnComSwitch.PerformClick()
                            form.txtComID.Text = line
                            form.btnComSwitch.PerformClick()
                        End Sub)
            ' The line echoes the command and gives one of the two data bytes; the first read ends
            ' with no message and the second with one, each within the 10 seconds that Messages
            ' allows.
            Assert.Equal(0, Running.Messages(Sub(form) CM_IO.read_NCOUNT(count)))
            Assert.Equal(1, Running.Messages(Sub(form) CM_IO.read_NCOUNT(count)))
            Assert.Equal(7, count)
        Finally
            board.Kill()
            ' The port goes back to CM_PORT, so the tests after this one use the usual board line
            ' again.
            Running.Proceed(Sub(form)
                                form.btnComSwitch.PerformClick()
                                form.txtComID.Text = Environment.GetEnvironmentVariable("CM_PORT")
                                form.btnComSwitch.PerformClick()
                            End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub TheLastComponentEndsTheVector()
        Running.Run(Sub(form)
                        Running.Teach(Running.Picture(110, 110, 12), 100, 100, 1, "")
                        ' Raising only the last component by one gives distance 1, so the last
                        ' component reached the board before the vector was recognised.
                        values.vector(255) = values.vector(255) + 1
                        Assert.Equal({"1,1"}, Running.Recognise())
                    End Sub)
    End Sub

End Class
