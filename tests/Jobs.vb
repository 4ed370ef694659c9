''' <summary>One test a job of frmMain, as a user does it, on the board stand-in.</summary>
Public Class Jobs

    <Fact>
    Public Sub StartOpensTheWindowAndConnects()
        Running.Run(Sub(form)
                        Assert.Equal("CogniMemトレーナー", form.Text)
                        Assert.True(form.SerialPort1.IsOpen)
                        Assert.Equal(Color.YellowGreen, form.btnComSwitch.BackColor)
                    End Sub)
    End Sub

    <Fact>
    Public Sub LearnThenRecogniseOnceGivesTheCategoryAndComment()
        Running.Run(Sub(form)
                        Running.Aim(Running.Picture(110, 110, 12), 100, 100)
                        form.txtCatNum.Text = "3"
                        form.txtCatComment.Text = "square"
                        form.btnLearn.PerformClick()
                        Assert.Equal("1", form.txtNeuUsed.Text)
                        Assert.Equal("2", form.txtMINIF.Text)
                        Assert.Equal("16384", form.txtMAXIF.Text)

                        form.btnRecognize.PerformClick()
                        Assert.Contains("Identified = 1", form.TextBox1.Text)
                        Assert.Contains("Distance = 0" & vbCrLf & "Category = 3", form.TextBox1.Text)
                        Assert.EndsWith("square", form.TextBox1.Text)
                    End Sub)
    End Sub

End Class
