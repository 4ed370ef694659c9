''' <summary>One test a job of frmMain, as a user does it, on the board stand-in.</summary>
Public Class Jobs

    <Fact>
    Public Sub StartOpensTheWindowAndConnects()
        ' Run has already set RBF and L1 and forgotten every neuron before these steps; the
        ' yellow-green connect button goes with the open port.
        Running.Run(Sub(form)
                        Assert.Equal("CogniMemトレーナー", form.Text)
                        Assert.True(form.SerialPort1.IsOpen)
                        Assert.Equal(Color.YellowGreen, form.btnComSwitch.BackColor)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ConnectClosesAndOpensThePort()
        Running.Run(Sub(form)
                        ' Starting at -1, count can only be 0 if read_NCOUNT wrote it, and 0 is
                        ' what the reopened port reads after Run's forget.
                        Dim count As Integer = -1
                        ' The first click closes the open port and gives the button back its
                        ' original colour; the second click opens the port again.
                        form.btnComSwitch.PerformClick()
                        Assert.False(form.SerialPort1.IsOpen)
                        Assert.Equal(values.org_back_color, form.btnComSwitch.BackColor)
                        form.btnComSwitch.PerformClick()
                        Assert.Equal(Color.YellowGreen, form.btnComSwitch.BackColor)
                        CM_IO.read_NCOUNT(count)
                        Assert.Equal(0, count)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ReadImageShowsTheChosenBmpAndCancelChangesNothing()
        Dim file As String = Path.GetFullPath("read.bmp")
        ' Picture takes its size from the form's picture box, so the BMP is made inside Run: dark
        ' grey 24 with a white 10-pixel square whose corner is (5, 6).
        Running.Run(Sub(form) Running.Picture(5, 6, 10).Save(file, Imaging.ImageFormat.Bmp))
        ' Answer types the path into the dialog and presses Open; pixel (5, 6) is the square's
        ' corner, red 255, and (4, 6) lies just left of it, red 24.
        Running.Answer(Sub(form) form.btnImgFileRead.PerformClick(), file)
        Running.Proceed(Sub(form)
                            Assert.Equal(file, form.TextBox1.Text)
                            Assert.Equal(255, CType(form.PictureBox1.Image, Bitmap).GetPixel(5, 6).R)
                            Assert.Equal(24, CType(form.PictureBox1.Image, Bitmap).GetPixel(4, 6).R)
                            form.TextBox1.Text = "kept"
                        End Sub)
        Dim shown As Image = Nothing
        Running.Proceed(Sub(form) shown = form.PictureBox1.Image)
        ' Nothing cancels the dialog, so the text set to kept and the very same Image object must
        ' both stay.
        Running.Answer(Sub(form) form.btnImgFileRead.PerformClick(), Nothing)
        Running.Proceed(Sub(form)
                            Assert.Equal("kept", form.TextBox1.Text)
                            Assert.Same(shown, form.PictureBox1.Image)
                        End Sub)
    End Sub

    <Fact>
    Public Sub MousePressCentresTheRoiInsideThePicture()
        Running.Run(Sub(form)
                        ' The press is given both ways: the cursor is moved to the point, and
                        ' Control's protected OnMouseDown is called by reflection with a
                        ' left-button event at the same point.
                        Dim press = Sub(x As Integer, y As Integer)
                                        Cursor.Position = form.PictureBox1.PointToScreen(New Point(x, y))
                                        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                            Invoke(form.PictureBox1, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
                                    End Sub
                        values.ROI_width = 32
                        values.ROI_height = 32
                        ' With a 32x32 ROI, the press at (100, 50) puts its top-left at (84, 34),
                        ' half the ROI up and left of the point.
                        press(100, 50)
                        Assert.Equal("84, 34", form.Label7.Text)
                        ' Centred, this press would put the ROI at (Width - 18, -13); it is pulled
                        ' back to x = Width - 33 and y = 0, and ROI_X holds the same x as the
                        ' label.
                        press(form.PictureBox1.Width - 2, 3)
                        Assert.Equal(CStr(form.PictureBox1.Width - 33) & ", 0", form.Label7.Text)
                        Assert.Equal(form.PictureBox1.Width - 33, CInt(values.ROI_X))
                    End Sub)
    End Sub

    <Fact>
    Public Sub RoiUpdateAveragesEachCellIntoTheVectorForEachSize()
        Dim picture As New Bitmap(400, 300)
        Dim x, y, red As Integer
        For y = 0 To 299
            For x = 0 To 399
                ' One value for each 4x4 block, and a checkerboard of +-10 that averages out over a cell.
                red = 60 + 3 * ((x \ 4 + 2 * (y \ 4)) Mod 50) + If((x + y) Mod 2 = 0, 10, -10)
                picture.SetPixel(x, y, Color.FromArgb(red, 255 - red, 7))
            Next x
        Next y
        ' work/h11c_right.bmp is the same frame file that the capture program writes, and the
        ' ticks of Timer1 cut the ROI from it.
        picture.Save("work/h11c_right.bmp", Imaging.ImageFormat.Bmp)
        Running.Run(Sub(form)
                        ' 40 and 20 are multiples of 4, so every 2x2 or 4x4 cell lies inside one
                        ' block and its checkerboard adds up to zero.
                        values.ROI_X = 40
                        values.ROI_Y = 20
                        form.btnChageROI.PerformClick()
                        Assert.True(form.Timer1.Enabled)
                    End Sub)
        For Each size As Integer In {16, 32, 64}
            ' Sizes 16, 32 and 64 give cells 1, 2 and 4 pixels a side, with 16 cells to a row and
            ' 16 rows.
            Dim magni As Integer = size \ 16
            Running.Proceed(Sub(form)
                                form.radioROI0.Checked = (size = 16)
                                form.radioROI1.Checked = (size = 32)
                                form.radioROI2.Checked = (size = 64)
                                ' Clearing vector_num lets WaitFor see a tick after the size
                                ' change refill the vector; WaitFor gives up after 20 seconds
                                ' without failing, and the count check below then fails instead.
                                values.vector_num = 0
                            End Sub)
            Running.WaitFor(Function(form) values.vector_num <> 0)
            Running.Proceed(Sub(form)
                                Dim cell, sum, i, j As Integer
                                Assert.Equal(256, values.vector_num)
                                For cell = 0 To 255
                                    sum = 0
                                    For j = 0 To magni - 1
                                        For i = 0 To magni - 1
                                            ' At size 64, cell 17 covers x 44 to 47 and y 24 to
                                            ' 27, all in block (11, 6): eight pixels at 139 and
                                            ' eight at 119, mean 129.
                                            sum = sum + picture.GetPixel(40 + (cell Mod 16) * magni + i, 20 + (cell \ 16) * magni + j).R
                                        Next i
                                    Next j
                                    ' The expected value is the floor of the mean red; at size 16
                                    ' a cell is one pixel, so its checkerboard offset stays in.
                                    Assert.Equal(sum \ (magni * magni), values.vector(cell))
                                Next cell
                            End Sub)
        Next size
        Running.Proceed(Sub(form)
                            ' A second click on the same button stops the timer.
                            form.btnChageROI.PerformClick()
                            Assert.False(form.Timer1.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub RoiUpdateWithRecognitionShowsTheCommentOrUnknown()
        ' The frame holds a 16-pixel square at (50, 40); the 32x32 ROI at (42, 32) has it 8 pixels
        ' in from each side.
        Running.Picture(50, 40, 16).Save("work/h11c_right.bmp", Imaging.ImageFormat.Bmp)
        Running.Run(Sub(form)
                        ' Teach leaves ROI_X and ROI_Y at 42 and 32, so each tick cuts the taught
                        ' vector again, at distance 0, and shows its comment.
                        Running.Teach(Running.Picture(50, 40, 16), 42, 32, 4, "seen")
                        form.radioROI1.Checked = True
                        form.chkRecog.Checked = True
                        form.btnChageROI.PerformClick()
                    End Sub)
        Running.WaitFor(Function(form) form.lbCogniResult.Text = "seen")
        Running.Proceed(Sub(form)
                            Assert.Equal("seen", form.lbCogniResult.Text)
                            ' After the forget no neuron is left, so the next tick shows 不明.
                            form.btnForget.PerformClick()
                        End Sub)
        Running.WaitFor(Function(form) form.lbCogniResult.Text = "不明")
        Running.Proceed(Sub(form)
                            ' Stopping the timer and clearing the check box leave the last label
                            ' as it stands.
                            form.btnChageROI.PerformClick()
                            form.chkRecog.Checked = False
                            Assert.Equal("不明", form.lbCogniResult.Text)
                        End Sub)
    End Sub

    <Fact>
    Public Sub LearnThenRecogniseOnceGivesTheCategoryAndComment()
        Running.Run(Sub(form)
                        ' The first neuron is taught under the board's starting MINIF 2 and MAXIF
                        ' 16384, and the form reads both back.
                        Running.Teach(Running.Picture(110, 110, 12), 100, 100, 3, "square")
                        Assert.Equal("1", form.txtNeuUsed.Text)
                        Assert.Equal("2", form.txtMINIF.Text)
                        Assert.Equal("16384", form.txtMAXIF.Text)

                        ' values.vector still holds the taught vector, so the one recognition
                        ' meets its neuron at distance 0 with category 3, and the comment comes
                        ' last.
                        form.btnRecognize.PerformClick()
                        Assert.Contains("Identified = 1", form.TextBox1.Text)
                        Assert.Contains("Distance = 0" & vbCrLf & "Category = 3", form.TextBox1.Text)
                        Assert.EndsWith("square", form.TextBox1.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ForgetLeavesNothingToRecognise()
        Running.Run(Sub(form)
                        Running.Teach(Running.Picture(110, 110, 12), 100, 100, 3, "square")
                        ' Forget clears the text box and the category comments as well as the
                        ' neurons.
                        form.TextBox1.Text = "before"
                        form.btnForget.PerformClick()
                        Assert.Equal("", form.TextBox1.Text)
                        Assert.Equal("", values.cat_comment(3))
                        form.btnRecognize.PerformClick()
                        ' With no neurons nothing fires, and the text ends with the
                        ' could-not-recognise message and a line break.
                        Assert.EndsWith("認識できませんでした。" & vbCrLf, form.TextBox1.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ScanRecognisesAtEachStepOfTheRow()
        Running.Run(Sub(form)
                        Dim picture As Bitmap = Running.Picture(form.PictureBox1.Width - 70, form.PictureBox1.Height - 60, 30)
                        ' CInt rounds half to even; for a width of 320, (256 / 16 - 1) * 16 gives
                        ' 240, and a 64-pixel ROI there covers the square at 250 to 279.
                        Dim lastX As Integer = CInt((form.PictureBox1.Width - 64) / 16 - 1) * 16
                        Dim steps As Integer = 0
                        form.PictureBox1.Image = picture
                        values.ROI_X = lastX
                        values.ROI_Y = form.PictureBox1.Height - 65
                        values.ROI_width = 64
                        values.ROI_height = 64
                        values.ROI_magni = 4
                        ' The 64x64 ROI at magnification 4 is cut from the picture box's image,
                        ' and 学習 then teaches it as category 5, corner.
                        img1.ChangeROI(0)
                        form.txtCatNum.Text = "5"
                        form.txtCatComment.Text = "corner"
                        form.btnLearn.PerformClick()

                        ' Each recognition lights 単発認識 up.
                        AddHandler form.btnRecognize.BackColorChanged, Sub() If form.btnRecognize.BackColor = values.active_button_color Then steps = steps + 1
                        ' The counter grows only when 単発認識 turns to the active colour, once for
                        ' each recognition.
                        form.radioROI2.Checked = True
                        form.chkRecog.Checked = True
                        ' The whole scan runs inside this click: lastX \ 16 + 1 recognitions, 16
                        ' for a lastX of 240, ROI_X left 16 past lastX, and corner as the last
                        ' result in the text.
                        form.btnScan.PerformClick()
                        form.chkRecog.Checked = False
                        Assert.Equal(lastX \ 16 + 1, steps)
                        Assert.EndsWith("corner", form.TextBox1.Text)
                        Assert.Equal(lastX + 16, CInt(values.ROI_X))
                    End Sub)
    End Sub

    <Fact>
    Public Sub TrackingMovesTheRoiTowardTheShapeInANewFrame()
        ' As the capture program does: one write, with no truncation, so that the watcher sees one change.
        Dim notify = Sub()
                         Using stream As New FileStream("work/notify.txt", FileMode.OpenOrCreate)
                             stream.WriteByte(49)
                         End Using
                     End Sub
        Running.Run(Sub(form)
                        ' The 16-pixel square at (100, 100) is taught centred in the ROI at (92,
                        ' 92) as category 1.
                        Running.Teach(Running.Picture(100, 100, 16), 92, 92, 1, "target")
                        form.radioROI1.Checked = True
                        form.cmbCatList.Text = "1"
                        form.chkTracking.Checked = True
                        Running.Picture(100, 100, 16).Save("work/h11c_right.bmp", Imaging.ImageFormat.Bmp)
                        ' Starting capture turns the watcher on, and the program then leaves
                        ' req_file.dat, which the next wait looks for.
                        form.brnCapture.PerformClick()
                        Assert.True(form.FileSystemWatcher1.EnableRaisingEvents)
                    End Sub)
        Running.WaitFor(Function(form) IO.File.Exists("work/req_file.dat"))
        ' The capture program's part: the next frame, where the shape has moved 8 pixels right, then notify.txt.
        Running.Picture(108, 100, 16).Save("work/h11c_right.bmp", Imaging.ImageFormat.Bmp)
        ' The moved square spans x 108 to 123; the ROI follows it from 92 to 100, and the program
        ' writes min_X:1 and min_Y:0.
        notify()
        Running.WaitFor(Function(form) form.TextBox1.Text.StartsWith("min_X"))
        Running.Proceed(Sub(form)
                            Assert.Equal("min_X:1" & vbNewLine & "min_Y:0" & vbNewLine, form.TextBox1.Text)
                            Assert.Equal(100, CInt(values.ROI_X))
                            Assert.Equal(92, CInt(values.ROI_Y))
                            ' ROI_X goes back to the left edge for the second part.
                            values.ROI_X = 0
                            form.TextBox1.Text = ""
                        End Sub)
        ' A frame that cannot be read is skipped; then one without the shape, with the ROI at the left edge.
        File.WriteAllText("work/h11c_right.bmp", "part")
        notify()
        ' The pause lets the program meet the unreadable frame before the next frame replaces it;
        ' ROI_X must still be 0 afterwards.
        Threading.Thread.Sleep(2000)
        ' The 300-pixel white square covers the whole ROI at (0, 92), so nothing there matches the
        ' taught vector, the text becomes 不明 and the ROI stays at (0, 92).
        Running.Picture(0, 0, 300).Save("work/h11c_right.bmp", Imaging.ImageFormat.Bmp)
        notify()
        Running.WaitFor(Function(form) form.TextBox1.Text = "不明")
        Running.Proceed(Sub(form)
                            Assert.Equal("不明", form.TextBox1.Text)
                            Assert.Equal(0, CInt(values.ROI_X))
                            Assert.Equal(92, CInt(values.ROI_Y))
                            ' A second capture click and clearing tracking turn the watcher off.
                            form.brnCapture.PerformClick()
                            form.chkTracking.Checked = False
                            Assert.False(form.FileSystemWatcher1.EnableRaisingEvents)
                        End Sub)
    End Sub

    <Fact>
    Public Sub SaveForgetRestoreBringsBothCategoriesBack()
        Dim file As String = Nothing
        Running.Run(Sub(form)
                        ' alpha is the 12-pixel square and beta an ROI that is white all over: two
                        ' vectors far apart.
                        Running.Teach(Running.Picture(110, 110, 12), 100, 100, 1, "alpha")
                        Running.Teach(Running.Picture(0, 0, 300), 100, 100, 2, "beta")
                        ' The ROI size of 64 goes into the saved file, so the load undoes the 32
                        ' chosen after the forget and checks radioROI2.
                        values.ROI_width = 64
                        values.ROI_height = 64
                        form.btnSave.PerformClick()
                        file = Path.GetFullPath(form.TextBox1.Text)
                        ' The form shows the saved file's name in TextBox1; it is built from
                        ' two-digit fields and a four-digit one, then _neuron.dat.
                        Assert.Matches("^\d\d-\d\d-\d{4}-\d\d-\d\d-\d\d_neuron\.dat$", form.TextBox1.Text)
                        form.btnForget.PerformClick()
                        form.radioROI1.Checked = True
                    End Sub)
        Assert.True(IO.File.Exists(file))
        Running.Answer(Sub(form) form.btnLoad.PerformClick(), file)
        Running.Proceed(Sub(form)
                            Assert.True(form.radioROI2.Checked)
                            ' Each category comes back into the list as a space, its number, a
                            ' comma and its comment.
                            Assert.Contains(" 1,alpha", form.cmbCatList.Items.Cast(Of String)())
                            Assert.Contains(" 2,beta", form.cmbCatList.Items.Cast(Of String)())
                            ' Each taught picture, aimed at again, is recognised as its own
                            ' category, with its comment after the dashed line.
                            Running.Aim(Running.Picture(110, 110, 12), 100, 100)
                            form.btnRecognize.PerformClick()
                            Assert.EndsWith("Category = 1" & vbCrLf & "----------------------" & vbCrLf & "alpha", form.TextBox1.Text)
                            Running.Aim(Running.Picture(0, 0, 300), 100, 100)
                            form.btnRecognize.PerformClick()
                            Assert.EndsWith("Category = 2" & vbCrLf & "----------------------" & vbCrLf & "beta", form.TextBox1.Text)
                            form.TextBox1.Text = "kept"
                        End Sub)
        ' Cancelling the load keeps the text and leaves btnLoad in its original colour.
        Running.Answer(Sub(form) form.btnLoad.PerformClick(), Nothing)
        Running.Proceed(Sub(form)
                            Assert.Equal("kept", form.TextBox1.Text)
                            Assert.Equal(values.org_back_color, form.btnLoad.BackColor)
                            ' A board that knows nothing, saved, and restored into a fresh category list.
                            form.btnForget.PerformClick()
                            form.btnSave.PerformClick()
                            file = Path.GetFullPath(form.TextBox1.Text)
                            ' The list is emptied by hand, so loading a save with no neurons must
                            ' add no entries to it.
                            form.cmbCatList.Items.Clear()
                        End Sub)
        Running.Answer(Sub(form) form.btnLoad.PerformClick(), file)
        Running.Proceed(Sub(form) Assert.Empty(form.cmbCatList.Items))
    End Sub

    <Fact>
    Public Sub KnnAnswersAVectorThatRbfDoesNot()
        Running.Run(Sub(form)
                        ' Picture(0, 0, 0) has no square, so every component is 24, and this first
                        ' neuron gets MAXIF, 16384, as its field.
                        Running.Teach(Running.Picture(0, 0, 0), 100, 100, 1, "dark")
                        ' An all-white ROI is 256 * 231 = 59136 away, beyond 16384, so RBF fires
                        ' nothing; once KNN is set, the nearest neuron answers at that distance.
                        Running.Aim(Running.Picture(0, 0, 300), 100, 100)
                        form.btnRecognize.PerformClick()
                        Assert.Contains("認識できませんでした", form.TextBox1.Text)
                        form.RadioButton2.Checked = True
                        form.btnChangeMode.PerformClick()
                        form.btnRecognize.PerformClick()
                        Assert.Contains("Distance = " & CStr(256 * (255 - 24)), form.TextBox1.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub LSupAndL1GiveDifferentDistances()
        Running.Run(Sub(form)
                        Running.Teach(Running.Picture(0, 0, 0), 100, 100, 1, "dark")
                        ' A 4x4 white square fills four 2x2 cells of the 32x32 ROI.
                        Running.Aim(Running.Picture(104, 104, 4), 100, 100)
                        ' Under L1 the four white cells add up to 4 * 231 = 924, well inside the
                        ' field of 16384.
                        form.btnRecognize.PerformClick()
                        Assert.Contains("Distance = " & CStr(4 * (255 - 24)), form.TextBox1.Text)
                        ' Under Lsup only the largest single difference counts: 231.
                        form.RadioButton3.Checked = True
                        form.btnChangeNorm.PerformClick()
                        form.btnRecognize.PerformClick()
                        Assert.Contains("Distance = " & CStr(255 - 24), form.TextBox1.Text)
                    End Sub)
    End Sub

End Class
