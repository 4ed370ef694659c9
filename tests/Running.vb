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
        form.Invoke(Sub()
                        form.RadioButton1.Checked = True
                        form.btnChangeMode.PerformClick()
                        form.RadioButton4.Checked = True
                        form.btnChangeNorm.PerformClick()
                        form.btnForget.PerformClick()
                        steps(form)
                    End Sub)
    End Sub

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
End Class
