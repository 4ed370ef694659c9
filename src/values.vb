''' <summary>
''' Holds module-wide state shared by the other classes: ROI geometry and reduction factor, file
''' names, the feature vector that ChangeROI fills, button colours and numeric CM codes. inits sets
''' the file names and colours and must run once frmMain's button exists.
''' </summary>
Module values
    'common vars used along all function
    Public image_fname As String
    Public cat_comment(1024) As String
    Public ROI_width As Object = 16
    Public ROI_height As Object = 16
    ''' <summary>
    ''' Centres the default ROI in a 320 by 240 image: (320 - 16) / 2 = 152 and (240 - 16) / 2 =
    ''' 112.
    ''' </summary>
    Public ROI_X As Object = (320 - ROI_width) / 2
    Public ROI_Y As Object = (240 - ROI_height) / 2
    Public org_back_color As Color
    Public active_button_color As Color
    Public req_fname As String
    Public left_src_fname As String
    Public right_src_fname As String
    Public neuron_fname As String
    Public neuron_fnumber As String
    ''' <summary>
    ''' Indexes 0 to 255 hold one mean grey value per ROI block, and vector_num counts the filled
    ''' entries.
    ''' </summary>
    Public vector(255) As Integer
    Public vector_num As Integer
    Public ROI_magni As Double 'magnification ratio of ROI ex 16->32=1/2 (double)
    'Default values for CM-Elnt
    Public CM_NCR As Object = 0
    Public CM_COMP As Object = 1

    Public CM_LCOMP As Object = 2

    Public CM_DIST As Object = 3
    Public CM_INDEXCOMP As Object = 3

    Public CM_CAT As Object = 4
    Public CM_AIF As Object = 5
    Public CM_MINIF As Object = 6
    Public CM_MAXIF As Object = 7

    Public CM_TESTCOMP As Object = 8
    Public CM_TESTCAT As Object = 9
    Public CM_NID As Object = 10
    Public CM_GCR As Object = 11
    Public CM_RESETCHAIN As Object = 12
    Public CM_NSR As Object = 13
    Public CM_NCOUNT As Object = 15
    Public CM_FORGET As Object = 15
    Public CM_LEFT As Object = 17
    Public CM_TOP As Object = 18
    Public CM_NWIDTH As Object = 19
    Public CM_NHEIGHT As Object = 20
    Public CM_BWIDTH As Object = 21
    Public CM_BHEIGHT As Object = 22
    Public CM_RSR As Object = 28
    Public CM_FEATDIST As Object = 29
    Public CM_FEATCAT As Object = 30
    Public CM_ROIINIT As Object = 31

    Public Sub inits()
        Dim i As Integer
        org_back_color = frmMain.btnComSwitch.BackColor
        active_button_color = Color.YellowGreen
        'set file name char*
        left_src_fname = "work/h11c_left.bmp"
        right_src_fname = "work/h11c_right.bmp"
        req_fname = "work/req_file.dat"
        neuron_fname = "_neuron.dat"
        ' cat_comment was declared with upper bound 1024, so this clears all 1025 entries.
        For i = 0 To 1024
            cat_comment(i) = ""
        Next i
    End Sub
End Module
