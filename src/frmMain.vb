' Captures image frames, places a square region of interest (ROI) on them, and sends that region
' to a serial-connected recognizer to learn, recognize, forget, save and restore categories.
' Frames reach the picture box in three ways: from a file chosen by hand, from the capture loop,
' or at the start of the ROI timer. In the capture loop, a timer writes a request file and a
' watcher on work\notify.txt reloads the frame whenever that file changes. Every recognition path
' sets ROI_width, ROI_height and ROI_magni from the three size buttons, calls ChangeROI and then
' RecognizeVector, and reads only the first result line, split on commas, using field 1 as the
' index into cat_comment. ROI_X and ROI_Y are set by a mouse click and moved by the scan and
' tracking loops; Learn and Forget need the port to be open first.
Imports System.IO 'teacher data読込時

Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' inits is called first, and the port is then opened from the current text of txtComSpeed
        ' and txtComID.
        inits()

        If SerialPort1.IsOpen = False Then
            Try
                SerialPort1.BaudRate = CInt(txtComSpeed.Text)
                SerialPort1.PortName = txtComID.Text
                SerialPort1.Open()
            Catch ex As System.IO.IOException
                ' An IOException or denied access is reported but not rethrown, so the form still
                ' loads with the port closed.
                Dim ans1 As MsgBoxResult
                ans1 = MsgBox("エラー！シリアルポートＣｈＡのオープンに失敗しました。", MsgBoxStyle.Information)
            Catch ex2 As System.UnauthorizedAccessException
                Dim ans1 As MsgBoxResult
                ans1 = MsgBox("エラー！シリアルポートＣｈＡのオープンに失敗しました。", MsgBoxStyle.Information)
            End Try
            ' The button color follows the real port state after the attempt, so it keeps its
            ' original color when the open fails.
            If SerialPort1.IsOpen = True Then
                btnComSwitch.BackColor = active_button_color
            End If
        End If


        ' The watcher is set up here but left disabled; only the capture button turns it on,
        ' together with timReqFile. It reacts to last-write changes of notify.txt in the relative
        ' work folder, which resolves against the current directory.
        FileSystemWatcher1.Path = "work"
        FileSystemWatcher1.Filter = "notify.txt"
        FileSystemWatcher1.EnableRaisingEvents = False
        FileSystemWatcher1.NotifyFilter = System.IO.NotifyFilters.LastWrite
        timReqFile.Stop()

    End Sub

    Private Sub btnComSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComSwitch.Click

        ' Toggles the connection. A closed port is opened with the same settings and error
        ' handling as at load, and an open port is closed. The color is set from IsOpen
        ' afterwards, so a failed attempt leaves it unchanged.
        If SerialPort1.IsOpen = False Then
            Try
                SerialPort1.BaudRate = CInt(txtComSpeed.Text)
                SerialPort1.PortName = txtComID.Text
                SerialPort1.Open()
            Catch ex As System.IO.IOException
                Dim ans1 As MsgBoxResult
                ans1 = MsgBox("エラー！シリアルポートＣｈＡのオープンに失敗しました。", MsgBoxStyle.Information)
            Catch ex2 As System.UnauthorizedAccessException
                Dim ans1 As MsgBoxResult
                ans1 = MsgBox("エラー！シリアルポートＣｈＡのオープンに失敗しました。", MsgBoxStyle.Information)
            End Try
            If SerialPort1.IsOpen = True Then
                btnComSwitch.BackColor = active_button_color
            End If
        Else
            Try
                SerialPort1.Close()
            Catch ex3 As System.IO.IOException
                Dim ans1 As MsgBoxResult
                ans1 = MsgBox("エラー！シリアルポートＣｈＡのクローズに失敗しました。", MsgBoxStyle.Information)
            End Try
            If SerialPort1.IsOpen = False Then
                btnComSwitch.BackColor = org_back_color
            End If
        End If

    End Sub

    ''' <summary>
    ''' End stops the application at once and skips the form's closing events.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        End

    End Sub

    Private Sub btnRecognize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecognize.Click
        Dim log_str As String = ""
        Dim cog_count As Integer
        Dim cog_vector(1024) As String
        Dim identified As Integer
        Dim uncertain As Integer
        Dim cog_item(16) As String
        Dim i_category As Integer

        btnRecognize.BackColor = active_button_color

        ' RecognizeVector fills log_str, cog_vector and cog_count from vector and vector_num. Only
        ' cog_vector(0) is used here.
        RecognizeVector(vector, vector_num, log_str, cog_vector, cog_count, identified, uncertain)
        TextBox1.Text = log_str
        If cog_count > 0 Then
            cog_item = cog_vector(0).Split(",")
            ' Field 1 of the first line is the category. For a line such as "120,3" it gives 3,
            ' and the text that Learn stored for category 3 is appended.
            i_category = Val(cog_item(1))
            TextBox1.AppendText(cat_comment(i_category))
        End If

        btnRecognize.BackColor = org_back_color

    End Sub

    Private Sub btnLearn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLearn.Click
        Dim icount As Integer
        Dim ans1 As MsgBoxResult

        ' Learning writes to the device, so it is refused while the port is closed.
        If SerialPort1.IsOpen = False Then
            ans1 = MsgBox("先に「接続」して下さい", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        btnLearn.BackColor = active_button_color

        ' The vector components are written before the category. The three reads then reuse
        ' icount, so each value is shown before the next read overwrites it.
        write_components(vector, vector_num)
        ' txtCatNum is parsed with CInt here but with Val for the cat_comment index; for plain
        ' integers both give the same number.
        write_CAT(CInt(txtCatNum.Text))

        read_NCOUNT(icount)
        txtNeuUsed.Text = icount

        read_MINIF(icount)
        txtMINIF.Text = icount

        read_MAXIF(icount)
        txtMAXIF.Text = icount

        'カテゴリごとのコメント記録
        cat_comment(Val(txtCatNum.Text)) = txtCatComment.Text

        btnLearn.BackColor = org_back_color

    End Sub

    Private Sub btnForget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForget.Click
        Dim ans1 As MsgBoxResult
        Dim ii As Integer

        If SerialPort1.IsOpen = False Then
            ans1 = MsgBox("先に「接続」して下さい", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        btnForget.BackColor = active_button_color

        ' After write_forget, every cat_comment slot from 0 to 1024 is blanked, so later results
        ' show no stale category text.
        write_forget()

        'カテゴリごとのコメント消去
        For ii = 0 To 1024
            cat_comment(ii) = ""
        Next
        TextBox1.Clear()

        btnForget.BackColor = org_back_color

    End Sub

    Private Sub brnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brnCapture.Click

        Dim fs As FileStream
        Dim img As Image

        ' The watcher's enabled flag serves as the capture on/off state. Turning capture on shows
        ' the current frame at once and then starts the watcher and the request timer; turning it
        ' off stops both.
        If FileSystemWatcher1.EnableRaisingEvents = False Then
            ' The stream is closed in Finally, so the frame file is not held open after the image
            ' is built.
            fs = New FileStream(right_src_fname, FileMode.Open, FileAccess.Read)
            Try
                img = Image.FromStream(fs)
            Finally
                fs.Close()
            End Try

            PictureBox1.Image = img
            FileSystemWatcher1.EnableRaisingEvents = True
            timReqFile.Start()
            brnCapture.BackColor = Color.YellowGreen
        Else
            FileSystemWatcher1.EnableRaisingEvents = False
            timReqFile.Stop()
            brnCapture.BackColor = org_back_color
        End If
    End Sub

    Private Sub timReqFile_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timReqFile.Tick

        '「キャプチャーON」に合わせて更新する仕様とする。
        If System.IO.File.Exists(req_fname) = False Then
            ' A request file is written only when none exists. Each tick after the file has been
            ' removed creates one new request, and a file that is still present is left untouched.
            FileOpen(11, req_fname, OpenMode.Output)
            Print(11, "これはCM_trainer1.vb用のキャプチャリクエストファイルです。")
            FileClose(11)
        End If

    End Sub

    Private Sub FileSystemWatcher1_Changed(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed

        Dim fs As FileStream
        Dim img As Image
        Dim ROI_total As Integer
        Dim log_str As String = ""
        Dim cog_count As Integer
        Dim cog_vector(1024) As String
        Dim imin As Integer
        Dim identified As Integer
        Dim uncertain As Integer
        Dim cog_item(16) As String
        Dim i_category As Integer
        Dim ii As Integer, jj As Integer

        ' Events stay off for the whole handler, so changes made while this frame is processed
        ' start no second pass. Every exit, including the read-error paths below, turns them back
        ' on.
        FileSystemWatcher1.EnableRaisingEvents = False

        Dim ROI_X_start As Integer, ROI_Y_start As Integer
        Dim recog_hit_count As Integer
        Dim min_distance As Integer
        Dim top_x As Integer, top_y As Integer
        Dim category_num As Integer
        Dim dist_num As Integer

        ' A frame that cannot be opened or read is skipped, and the next change is awaited.
        Try
            ' The image comes from right_src_fname; notify.txt only triggers the read.
            fs = New FileStream(right_src_fname, FileMode.Open, FileAccess.Read)
            Try
                img = Image.FromStream(fs)
            Finally
                fs.Close()
            End Try
        Catch ex As System.IO.IOException
            FileSystemWatcher1.EnableRaisingEvents = True
            Exit Sub
        Catch ex2 As System.ArgumentException
            FileSystemWatcher1.EnableRaisingEvents = True
            Exit Sub
        End Try

        PictureBox1.Image = img

        ' Without tracking, the handler only shows the new frame.
        If chkTracking.Checked = True Then
            If radioROI0.Checked = True Then
                ' The three sizes pair with magnifications 1, 2 and 4.
                ROI_total = 16
                ROI_magni = 1.0
            ElseIf radioROI1.Checked = True Then
                ROI_total = 32
                ROI_magni = 2.0
            ElseIf radioROI2.Checked = True Then
                ROI_total = 64
                ROI_magni = 4.0
            End If
            ROI_width = ROI_total
            ROI_height = ROI_total
            ROI_X_start = ROI_X
            ROI_Y_start = ROI_Y

            ' The grid step is 4 pixels per unit of magnification: size 16 gives 4, 32 gives 8 and
            ' 64 gives 16.
            dist_num = CInt(4 * ROI_magni)

            ' 65535 is the starting minimum, so the first matching hit with a smaller distance
            ' replaces it.
            min_distance = 65535
            top_x = 0
            top_y = 0
            recog_hit_count = 0

            'チェック対象カテゴリー
            '   基本は指定カテゴリーのみ認識する。
            '   ただし、他が大きい値を取っていればそれを採用する。
            cog_item = cmbCatList.Text.Split(",")
            ' Only the number before the first comma of the combo text is used. A result of any
            ' other category never moves the ROI.
            category_num = Val(cog_item(0))

            ' A 3x3 grid around the start position is tried, rows outer and columns inner. With a
            ' start of (100, 60) and dist_num 8, X takes 92, 100 and 108, and Y takes 52, 60 and
            ' 68.
            For jj = -1 To 1
                ROI_Y = ROI_Y_start + jj * dist_num
                For ii = -1 To 1
                    ROI_X = ROI_X_start + ii * dist_num

                    'ROI再設定
                    ChangeROI(0)

                    btnRecognize.BackColor = active_button_color

                    RecognizeVector(vector, vector_num, log_str, cog_vector, cog_count, identified, uncertain)
                    TextBox1.Text = log_str

                    If cog_count > 0 Then
                        cog_item = cog_vector(0).Split(",")
                        ' Field 0 is compared as a distance, and field 1 is the category.
                        imin = Val(cog_item(0))
                        i_category = Val(cog_item(1))

                        '指定カテゴリーの時のみ。但し、距離が縮まれば更新
                        If i_category = category_num Then
                            lbCogniResult.Text = cat_comment(i_category)
                            ' The comparison is strict, so when distances are equal the earlier
                            ' cell in scan order is kept.
                            If imin < min_distance Then
                                min_distance = imin
                                top_x = ii
                                top_y = jj
                            End If
                            recog_hit_count = recog_hit_count + 1
                        End If

                    Else
                        ' The fallback text is shown only when nothing was returned. A result of
                        ' another category leaves the label as it was.
                        lbCogniResult.Text = "不明"
                    End If
                    btnRecognize.BackColor = org_back_color

                Next ii
            Next jj

            ' The ROI moves to the best grid cell only when the chosen category was hit at least
            ' once; else it goes back to where it started.
            If recog_hit_count > 0 Then
                '最適位置設定
                ROI_X = ROI_X_start + top_x * dist_num
                ROI_Y = ROI_Y_start + top_y * dist_num

                TextBox1.Text = ""
                ' top_x and top_y are grid offsets of -1, 0 or 1, not pixel positions.
                TextBox1.AppendText("min_X:" & Format(top_x, "") & vbNewLine)
                TextBox1.AppendText("min_Y:" & Format(top_y, "") & vbNewLine)
                'ROI再設定
                ChangeROI(1)
            Else
                ROI_X = ROI_X_start
                ROI_Y = ROI_Y_start
                TextBox1.Text = "不明"
            End If
        End If

        FileSystemWatcher1.EnableRaisingEvents = True

    End Sub

    Private Sub btnChageROI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChageROI.Click
        Dim fs As FileStream
        Dim img As Image

        ' The button's own color serves as the on/off state of Timer1.
        If btnChageROI.BackColor = org_back_color Then
            fs = New FileStream(right_src_fname, FileMode.Open, FileAccess.Read)
            Try
                img = Image.FromStream(fs)
            Finally
                fs.Close()
            End Try

            PictureBox1.Image = img
            ' Turning the timer on first shows the current frame, so the ROI is drawn over a
            ' loaded image.
            Timer1.Enabled = True

            btnChageROI.BackColor = Color.YellowGreen
        Else
            Timer1.Enabled = False
            btnChageROI.BackColor = org_back_color
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim ROI_total As Integer
        Dim log_str As String = ""
        Dim cog_count As Integer
        Dim cog_vector(1024) As String
        Dim identified As Integer
        Dim uncertain As Integer
        Dim cog_item(16) As String
        Dim i_category As Integer

        ' The timer is stopped while the ROI is redrawn and recognition runs, then restarted, so
        ' the next interval counts from the end of this work.
        Timer1.Stop()

        ' If none of the size buttons is checked, ROI_total stays 0 and ROI_magni keeps its
        ' previous value.
        If radioROI0.Checked = True Then
            ROI_total = 16
            ROI_magni = 1.0
        ElseIf radioROI1.Checked = True Then
            ROI_total = 32
            ROI_magni = 2.0
        ElseIf radioROI2.Checked = True Then
            ROI_total = 64
            ROI_magni = 4.0
        End If
        ROI_width = ROI_total
        ROI_height = ROI_total

        'ROI再設定
        ChangeROI(0)

        ' The ROI is redrawn on every tick, but recognition runs only while chkRecog is checked.
        If chkRecog.Checked = True Then
            btnRecognize.BackColor = active_button_color
            RecognizeVector(vector, vector_num, log_str, cog_vector, cog_count, identified, uncertain)
            TextBox1.Text = log_str
            If cog_count > 0 Then
                cog_item = cog_vector(0).Split(",")
                i_category = Val(cog_item(1))
                lbCogniResult.Text = cat_comment(i_category)
            Else
                lbCogniResult.Text = "不明"
            End If
            btnRecognize.BackColor = org_back_color
        End If

        Timer1.Start()

    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim x_left As Integer, y_top As Integer


        ' The ROI is centered on the cursor and then clamped inside the picture box. With
        ' ROI_width 32 in a box 320 wide, a click at x 10 gives -6, clamped to 0. A click at 310
        ' gives 294, which is moved to 320 - 32 - 1 = 287.
        x_left = PictureBox1.PointToClient(System.Windows.Forms.Cursor.Position).X - (ROI_width / 2)
        y_top = PictureBox1.PointToClient(System.Windows.Forms.Cursor.Position).Y - (ROI_height / 2)
        If x_left < 0 Then
            x_left = 0
        End If
        If y_top < 0 Then
            y_top = 0
        End If
        If (x_left + ROI_width) > PictureBox1.Width Then
            x_left = PictureBox1.Width - ROI_width - 1
        End If
        If (y_top + ROI_height) > PictureBox1.Height Then
            y_top = PictureBox1.Height - ROI_height - 1
        End If
        ROI_X = x_left
        ROI_Y = y_top

        'ボタンを離すまで無限ループ
        Do While (Control.MouseButtons And MouseButtons.Left) = MouseButtons.Left
            ' DoEvents keeps the form responsive while the left button is held. The label shows
            ' the clamped position only after release.
            My.Application.DoEvents()
        Loop
        Label7.Text = (CStr(x_left) & ", " & CStr(y_top))

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim uniq_fname As String = ""

        btnSave.BackColor = active_button_color

        ' get_unique_fname derives a new name from neuron_fname, and that name is shown before
        ' SaveKnowledge writes to it.
        get_unique_fname(uniq_fname, neuron_fname)
        TextBox1.Text = uniq_fname
        SaveKnowledge(uniq_fname)

        btnSave.BackColor = org_back_color
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click

        Dim fname As String

        btnLoad.BackColor = active_button_color

        OpenFileDialog1.InitialDirectory = "C:\Users\jdoe\Documents\Visual Studio 2008\Projects\CM_trainer1\CM_trainer1\bin\Debug"
        OpenFileDialog1.Filter = _
            "dat files (*.dat)|*.dat|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
            ' When the dialog is cancelled, the button color is restored before leaving, since no
            ' load follows.
            btnLoad.BackColor = org_back_color
            Exit Sub
        End If

        fname = OpenFileDialog1.FileName
        TextBox1.Text = fname
        RestoreKnowledge(fname)

        ' The size buttons are synced to the ROI_width in effect after restoring. A width other
        ' than 16, 32 or 64 leaves them unchanged.
        If ROI_width = 16 Then
            radioROI0.Checked = True
            radioROI1.Checked = False
            radioROI2.Checked = False
        ElseIf ROI_width = 32 Then
            radioROI0.Checked = False
            radioROI1.Checked = True
            radioROI2.Checked = False
        ElseIf ROI_width = 64 Then
            radioROI0.Checked = False
            radioROI1.Checked = False
            radioROI2.Checked = True
        End If

        btnLoad.BackColor = org_back_color
    End Sub

    Private Sub btnImgFileRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImgFileRead.Click
        Dim fname As String
        Dim fs As FileStream
        Dim img As Image

        OpenFileDialog1.InitialDirectory = "C:\Msdevstd\work"
        OpenFileDialog1.Filter = _
            "bmp files (*.bmp)|*.bmp|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        fname = OpenFileDialog1.FileName
        TextBox1.Text = fname

        ' The image is only displayed; no ROI or recognition work runs until another action calls
        ' ChangeROI.
        fs = New FileStream(fname, FileMode.Open, FileAccess.Read)
        Try
            img = Image.FromStream(fs)
        Finally
            fs.Close()
        End Try

        PictureBox1.Image = img

    End Sub

    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click

        Dim ROI_total As Integer
        Dim log_str As String = ""
        Dim cog_count As Integer
        Dim cog_vector(1024) As String
        Dim identified As Integer
        Dim uncertain As Integer
        Dim cog_item(16) As String
        Dim i_category As Integer

        Dim left_step As Integer, top_step As Integer
        Dim icnt_X As Integer

        btnScan.BackColor = Color.YellowGreen

        '画面上の認識位置情報更新
        If radioROI0.Checked = True Then
            ROI_total = 16
            ROI_magni = 1.0
        ElseIf radioROI1.Checked = True Then
            ROI_total = 32
            ROI_magni = 2.0
        ElseIf radioROI2.Checked = True Then
            ROI_total = 64
            ROI_magni = 4.0
        End If
        ROI_width = ROI_total
        ROI_height = ROI_total

        ' Both steps equal the tracking grid step: 4, 8 or 16 pixels.
        left_step = CInt(4 * ROI_magni)
        top_step = CInt(4 * ROI_magni)


        ' Rows start at the current ROI_Y rather than at 0 and continue while the ROI still fits.
        ' Each row restarts ROI_X at 0.
        For ROI_Y = ROI_Y To PictureBox1.Height - ROI_height - 1 Step top_step
            ROI_X = 0
            ' The upper bound is (width - ROI_width) / step - 1. A box 320 wide with ROI 32 and
            ' step 8 gives 0 To 35: 36 positions, with X from 0 to 280.
            For icnt_X = 0 To (PictureBox1.Width - ROI_width) / left_step - 1

                'ROI再設定
                ChangeROI(0)
                ' ROI_X is advanced right after ChangeROI, so recognition in this pass works on
                ' the region just set.
                ROI_X = ROI_X + left_step

                ' DoEvents lets the user uncheck chkRecog during the scan, which stops it at the
                ' next position.
                My.Application.DoEvents()
                If chkRecog.Checked = True Then
                    btnRecognize.BackColor = active_button_color
                    RecognizeVector(vector, vector_num, log_str, cog_vector, cog_count, identified, uncertain)
                    TextBox1.Text = log_str
                    If cog_count > 0 Then
                        cog_item = cog_vector(0).Split(",")
                        i_category = Val(cog_item(1))
                        TextBox1.AppendText(cat_comment(i_category))
                    End If
                    btnRecognize.BackColor = org_back_color
                Else
                    ' 9999 is a marker for the outer loop. Exit For skips Next, so icnt_X still
                    ' holds it when checked below.
                    icnt_X = 9999
                    MsgBox("スキャンを中断しました。")
                    Exit For
                End If
            Next icnt_X
            If icnt_X = 9999 Then
                Exit For
            End If
        Next ROI_Y

        btnScan.BackColor = org_back_color

    End Sub

    Private Sub btnChangeMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeMode.Click
        Dim icode As Integer

        ' Only bit 0x20 of the NSR value changes. And &HDF clears it for RBF mode, Or &H20 sets it
        ' for KNN mode, and the lower bits are kept.
        If RadioButton1.Checked = True Then
            'RBFモードに
            read_NSR(icode)
            icode = icode And &HDF
            write_NSR(icode)
        Else
            'KNNモードに
            read_NSR(icode)
            icode = icode Or &H20
            write_NSR(icode)
        End If

    End Sub

    Private Sub btnChangeNorm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeNorm.Click

        Dim icode As Integer
        ' Bit 0x80 of the GCR value is cleared or set. &HFF7F keeps the other bits of the low 16.
        If RadioButton4.Checked = True Then
            read_GCR(icode)
            icode = icode And &HFF7F 'マニュアルP.61
            write_GCR(icode)
        Else
            read_GCR(icode)
            icode = icode Or &H80
            write_GCR(icode)
        End If

    End Sub

End Class
