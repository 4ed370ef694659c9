''' <summary>
''' Redraws the ROI outline over PictureBox1 and shows a reduced grey copy of the ROI in
''' PictureBox2. The ROI is first clamped, then outlined with a thin blue pen when pen_type is 0 and
''' a 3-pixel red pen otherwise. It is then split into ROI_magni by ROI_magni blocks, and each
''' block's mean red value goes into the shared vector and is painted as a 4 by 4 pixel square.
''' vector_num ends as the block count.
''' </summary>
Public Class img1
    Public Shared Sub ChangeROI(ByVal pen_type As Integer)
        Dim ii, j, jj, bk_col As Integer
        Dim i As Double
        Dim g As System.Drawing.Graphics
        Dim bitmap_img As System.Drawing.Bitmap

        Dim color As System.Drawing.Color
        Dim move_x, move_y As Integer
        Dim r As Double
        Dim blue_pen As System.Drawing.Pen
        Dim red_res_pen As System.Drawing.Pen
        'declares
        Dim cr_width, cr_height As Integer
        blue_pen = New System.Drawing.Pen(System.Drawing.Brushes.DeepSkyBlue)
        red_res_pen = New System.Drawing.Pen(Brushes.Red)
        bitmap_img = New System.Drawing.Bitmap(frmMain.PictureBox1.Image)
        g = frmMain.PictureBox1.CreateGraphics
        ' Keeps the ROI inside the picture box with one pixel spare, before it is drawn and read.
        ' For example, a width of 320 and an ROI of 16 gives ROI_X at most 303, and a negative
        ' ROI_X becomes 0.
        If (ROI_X + ROI_width > frmMain.PictureBox1.Width) Then
            ROI_X = frmMain.PictureBox1.Width - ROI_width - 1
        End If
        If (ROI_Y + ROI_height > frmMain.PictureBox1.Height) Then
            ROI_Y = frmMain.PictureBox1.Height - ROI_height - 1
        End If
        If ROI_X < 0 Then
            ROI_X = 0
        End If
        If ROI_Y < 0 Then
            ROI_Y = 0
        End If
        move_x = ROI_X
        move_y = ROI_Y
        ' Repainting the box erases any rectangle drawn earlier through CreateGraphics before the
        ' new one is drawn.
        frmMain.PictureBox1.Refresh()
        blue_pen.Width = 1.0F
        red_res_pen.Width = 3.0F

        If pen_type = 0 Then
            g.DrawRectangle(blue_pen, move_x, move_y, ROI_width, ROI_height)
        Else
            g.DrawRectangle(red_res_pen, move_x, move_y, ROI_width, ROI_height)
        End If
        g.Dispose()
        blue_pen.Dispose()
        red_res_pen.Dispose()
        cr_width = 4
        cr_height = 4

        g = frmMain.PictureBox2.CreateGraphics
        j = 0
        jj = 0
        ' A 16 by 16 ROI with ROI_magni 2 gives 8 by 8 = 64 blocks, and the block count must stay
        ' within the 256 slots of vector.
        For move_y = ROI_Y To ROI_Y + ROI_height - 1 Step ROI_magni
            ii = 0
            For move_x = ROI_X To ROI_X + ROI_width - 1 Step ROI_magni
                bk_col = 0

                For i = move_y To move_y + ROI_magni - 1
                    'do interporation part
                    For r = move_x To move_x + ROI_magni - 1
                        color = bitmap_img.GetPixel(r, i)
                        bk_col = bk_col + color.R
                    Next r
                Next i
                ' The summed red values are divided by the block area and stored into an Integer,
                ' so four pixels summing to 510 give 127.5, which is rounded to 128.
                bk_col = bk_col / (ROI_magni * ROI_magni)
                vector(jj) = bk_col
                jj = jj + 1
                Using brush As New SolidBrush(ColorTranslator.FromOle(RGB(bk_col, bk_col, bk_col)))
                    g.FillRectangle(brush, ii, j, cr_width, cr_height)
                End Using
                ii = ii + cr_width
            Next move_x
            j = j + cr_height
        Next move_y
        vector_num = jj
        g.Dispose()
        bitmap_img.Dispose()
    End Sub

End Class
