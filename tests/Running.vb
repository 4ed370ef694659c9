Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs frmMain's default instance once for all tests, as the program starts it, on a thread of its
''' own with a message loop, in a new run folder with work/ and with COM1 taken from CM_PORT, the
''' board stand-in's line that "stubs/start test" makes.
''' </summary>
Public Class Running
    Private Shared form As frmMain

    Private Shared Sub Start()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cmtrainer1-tests-" & Guid.NewGuid().ToString("N"))
        Dim shown As New ManualResetEvent(False)
        Dim made As frmMain = Nothing
        Directory.CreateDirectory(Path.Combine(folder, "work"))
        Directory.SetCurrentDirectory(folder)
        Dim ui As New Thread(Sub()
                                 made = CM_trainer1.My.MyProject.Forms.frmMain
                                 made.txtComID.Text = Environment.GetEnvironmentVariable("CM_PORT")
                                 AddHandler made.Shown, Sub() shown.Set()
                                 Application.Run(made)
                             End Sub)
        ui.IsBackground = True
        ui.Start()
        shown.WaitOne()
        form = made
    End Sub

    ''' <summary>Runs the steps on the form's thread, on a board that knows nothing, RBF and L1.</summary>
    Public Shared Sub Run(ByVal steps As Action(Of frmMain))
        If form Is Nothing Then Start()
        Proceed(Sub()
                     form.RadioButton1.Checked = True
                     form.btnChangeMode.PerformClick()
                     form.RadioButton4.Checked = True
                     form.btnChangeNorm.PerformClick()
                     form.btnForget.PerformClick()
                     steps(form)
                 End Sub)
    End Sub

    ''' <summary>Runs more steps on the form's thread, as it stands.</summary>
    Public Shared Sub Proceed(ByVal steps As Action(Of frmMain))
        form.Invoke(steps, form)
    End Sub

    ''' <summary>Lets the form's timers and watcher run until the condition holds, for 20 seconds at most.</summary>
    Public Shared Sub WaitFor(ByVal condition As Func(Of frmMain, Boolean))
        Dim limit As Date = Now.AddSeconds(20)
        Do Until CBool(form.Invoke(condition, form)) Or Now > limit
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Runs steps that open a file dialog, and answers it with the file, or cancels it if Nothing.</summary>
    Public Shared Sub Answer(ByVal steps As Action(Of frmMain), ByVal file As String)
        Dim clicked As IAsyncResult = form.BeginInvoke(steps, form)
        Dim dialog As Form = Nothing
        Do While dialog Is Nothing
            Thread.Sleep(100)
            dialog = Shown()
        Loop
        ' Mono's file dialog draws the thumbnails of the pictures in its folder on a thread that calls
        ' back into the form's thread; closing the dialog before that ends deadlocks, so wait for it.
        Thread.Sleep(1000)
        dialog.Invoke(Sub()
                          Dim controls As New List(Of Control)
                          Dim i As Integer
                          controls.Add(dialog)
                          Do While i < controls.Count
                              controls.AddRange(controls(i).Controls.Cast(Of Control)())
                              i = i + 1
                          Loop
                          If file IsNot Nothing Then
                              controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                          End If
                          controls.OfType(Of Button)().First(Function(b) b.Text = If(file Is Nothing, "Cancel", "Open")).PerformClick()
                      End Sub)
        form.EndInvoke(clicked)
    End Sub

    ''' <summary>The window that the form shows over itself, or Nothing.</summary>
    Private Shared Function Shown() As Form
        Return form.Invoke(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot form))
    End Function

    ''' <summary>Runs the steps, closes each message that they show and gives their count; fails when the steps go on for 10 seconds.</summary>
    Public Shared Function Messages(ByVal steps As Action(Of frmMain)) As Integer
        Dim clicked As IAsyncResult = form.BeginInvoke(steps, form)
        Dim limit As Date = Now.AddSeconds(10)
        Dim closed As New List(Of Form)
        Do Until clicked.IsCompleted
            Assert.True(Now < limit, "The steps did not end.")
            Dim dialog As Form = Shown()
            If dialog IsNot Nothing AndAlso Not closed.Contains(dialog) Then
                closed.Add(dialog)
                dialog.Invoke(Sub() dialog.Close())
            End If
            Thread.Sleep(100)
        Loop
        form.EndInvoke(clicked)
        Return closed.Count
    End Function

    ''' <summary>A picture of the picture box's size: dark, with a bright square of the given size.</summary>
    Public Shared Function Picture(ByVal x As Integer, ByVal y As Integer, ByVal size As Integer) As Bitmap
        Dim image As New Bitmap(form.PictureBox1.Width, form.PictureBox1.Height)
        Using g As Graphics = Graphics.FromImage(image)
            g.Clear(Color.FromArgb(24, 24, 24))
            g.FillRectangle(Brushes.White, x, y, size, size)
        End Using
        Return image
    End Function

    ''' <summary>Shows the picture and cuts the 32x32 ROI at x, y from it, as a tick of ROI更新 does.</summary>
    Public Shared Sub Aim(ByVal picture As Image, ByVal x As Integer, ByVal y As Integer)
        form.PictureBox1.Image = picture
        values.ROI_X = x
        values.ROI_Y = y
        values.ROI_width = 32
        values.ROI_height = 32
        values.ROI_magni = 2
        img1.ChangeROI(0)
    End Sub

    ''' <summary>Aims at the picture and teaches the vector under the category and comment, as 学習 does.</summary>
    Public Shared Sub Teach(ByVal picture As Image, ByVal x As Integer, ByVal y As Integer, ByVal category As Integer, ByVal comment As String)
        Aim(picture, x, y)
        form.txtCatNum.Text = CStr(category)
        form.txtCatComment.Text = comment
        form.btnLearn.PerformClick()
    End Sub

    ''' <summary>Recognises the current vector as the program does and gives its "distance,category" results.</summary>
    Public Shared Function Recognise(Optional ByRef uncertain As Integer = 0, Optional ByRef identified As Integer = 0) As String()
        Dim log As String = ""
        Dim results(1024) As String
        Dim count As Integer
        CM_util1.RecognizeVector(values.vector, values.vector_num, log, results, count, identified, uncertain)
        Return results.Take(count).ToArray()
    End Function
End Class
