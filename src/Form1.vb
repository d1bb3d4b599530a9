' Resizes and converts images, either one at a time with a before-and-after preview or in batches
' chosen in the file dialog or dropped on the Open button. Each image is redrawn with high-quality
' bicubic interpolation at the typed width and height. It can instead be fitted inside that box at
' its own aspect ratio, or kept at its own size when only converting. The result is saved beside
' its source with an underscore before the new extension. The preview path needs the Open button
' to load a picture first, which sets the file name and flag that the resize button relies on.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.IO

Public Class Form1

    ''' <summary>
    ''' Path of the single image loaded through the dialog; the preview resize builds its output
    ''' name from it.
    ''' </summary>
    Private myFileName As String
    ''' <summary>
    ''' Batch of paths from a multi-selection in the dialog or from a drop on the Open button.
    ''' </summary>
    Private myFileNameS() As String
    ''' <summary>
    ''' Path of the most recently written output file, reused by the preview path to reload and
    ''' measure the result.
    ''' </summary>
    Private myFileNameR As String
    ''' <summary>
    ''' Output format picked from the radio buttons at the start of each resize and passed to
    ''' Bitmap.Save.
    ''' </summary>
    Private extention As ImageFormat
    ''' <summary>
    ''' Becomes True once the Open button has been used; the resize button does nothing until then.
    ''' </summary>
    Private manualProcess As Boolean = False
    Private eAttach() As Image
    ''' <summary>
    ''' Serves as the loop index in MultipleFiles, so it holds the position of the file being
    ''' processed.
    ''' </summary>
    Private Counter As Integer = 0

    ''' <summary>
    ''' Windows Forms common dialogs and OLE drag-and-drop need a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' Set even when the dialog was cancelled; the resize button's own image check then stops
        ' the run.
        getImage()
        manualProcess = True
    End Sub
    Public Sub getImage()
        'Shows an Open File Dialog and handles the validation code
        Dim myOpenFileDialog As New OpenFileDialog()
        With myOpenFileDialog
            .Filter = "jpg|*.jpg|png|*.png|tif|*.tif|giff|*.gif|bmp|*.bmp|wmf|*.wmf"
            .Title = "Choose Files to Resample (Use SHIFT or CTRL keys to select multiple images)"
            .Multiselect = True
            If .ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            ' A multi-selection skips the preview and is resampled straight to disk as a batch.
            ElseIf .FileNames.Length > 1 Then
                myFileNameS = .FileNames
                MultipleFiles()
                Exit Sub
            Else
                myFileName = .FileName
            End If
        End With
        Dim imageLen As Integer
        ' The old previews are disposed before replacement so their bitmaps and file handles are
        ' released.
        If pbIn.Image IsNot Nothing Then pbIn.Image.Dispose()
        If pbOut.Image IsNot Nothing Then pbOut.Image.Dispose()
        pbIn.Image = System.Drawing.Image.FromFile(myFileName)
        pbOut.Image = System.Drawing.Image.FromFile(myFileName)
        pbOut.Update()
        lblPicInDim.Text = pbIn.Image.Size.ToString
        imageLen = CInt(FileLen(myFileName))
        Dim Format As String
        ' The trailing comma in the format divides by 1000, so 254,300 bytes shows as "SIZE 254K".
        Format = String.Format("SIZE {0:#,0,}K", imageLen)
        lblInSize.Text = Format
    End Sub
    Public Function MultipleFiles()
        ' Nothing is written unless a size is entered or optimize-only is checked.
        If Not sizeIsSet() Then Exit Function
        Dim numberFiles As Integer = myFileNameS.Length
        For Counter = 0 To numberFiles - 1
            resizePicture(myFileNameS(Counter))
        Next
        MsgBox(numberFiles & " Pictures Resampled", MsgBoxStyle.Information, "PictureGidle")
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If manualProcess = False Then
            Exit Sub
        Else
            Try
                ' Reading Width throws when no image is loaded, and the Catch treats that as
                ' nothing to resize.
                If pbIn.Image.Width = 0 Then
                    Exit Sub
                End If
            Catch ex As Exception
                Exit Sub
            End Try
        End If
        If Not sizeIsSet() Then Exit Sub
        Me.pbOut.Image = Me.pbIn.Image
        resizePicture()
    End Sub

    ''' <summary>
    ''' File-to-file overload used for batches and drops; it reads the path it is given and updates
    ''' no preview or labels.
    ''' </summary>
    Public Function resizePicture(ByVal myImage As String)

        'Create the extention and the name at the same time
        Dim ext As String
        ' Each check is independent, so if more than one button were checked the later test would
        ' win.
        If rbJpg.Checked = True Then
            extention = ImageFormat.Jpeg
            ext = ".jpg"
        End If
        If rbBmp.Checked = True Then
            extention = ImageFormat.Bmp
            ext = ".bmp"
        End If
        If rbPng.Checked = True Then
            extention = ImageFormat.Png
            ext = ".png"
        End If
        If rbWmf.Checked = True Then
            extention = ImageFormat.Wmf
            ext = ".wmf"
        End If
        If rbTiff.Checked = True Then
            extention = ImageFormat.Tiff
            ext = ".tif"
        End If
        If rbGiff.Checked = True Then
            extention = ImageFormat.Gif
            ext = ".gif"
        End If
        'Open the original Image.
        Dim OriginalImage As New Bitmap(myImage)
        'Set the size of your bitmap object to the size of the image, passed as an argument.
        Dim width As Integer
        Dim height As Integer
        Dim resizedImage As Bitmap

        'reset dimensions
        Dim dimWidth As Integer = Val(txtWidth.Text)
        Dim dimHeight As Integer = Val(txtHeight.Text)
        Dim originalHeight, originalWidth As Integer
        Dim newHeight, newWidth As Integer

        'aspect ratio
        If chbAspect.Checked = True And chbAspect.Visible = True Then
            originalHeight = OriginalImage.Height
            originalWidth = OriginalImage.Width

            ' Compares the requested box's shape with the image's by cross-multiplying and scales
            ' to the tighter side. For a 1600x1000 image into 800x600: 800*1000 = 800000 is less
            ' than 600*1600 = 960000, so the else branch gives width 800 and height 800*1000/1600
            ' = 500. Each Double quotient is rounded to an Integer on assignment.
            If dimWidth * originalHeight >= dimHeight * originalWidth Then
                newWidth = (originalWidth * dimHeight) / originalHeight
                newHeight = dimHeight
            ElseIf dimWidth * originalHeight < dimHeight * originalWidth Then
                newHeight = (dimWidth * originalHeight) / originalWidth
                newWidth = dimWidth
            End If

            dimWidth = newWidth
            dimHeight = newHeight
        End If

        ' Tested after the aspect step, so optimize-only always keeps the source dimensions and
        ' overrides any scaling.
        If chbOpt.Checked = True Then
            dimWidth = OriginalImage.Width
            dimHeight = OriginalImage.Height
        End If

        width = dimWidth
        height = dimHeight
        resizedImage = New Bitmap(width, height)

        'Usage of the actual resizing
        Dim g As Graphics = Graphics.FromImage(resizedImage)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        ' Maps the whole source rectangle onto the whole new bitmap, which stretches or shrinks
        ' the image to width by height.
        g.DrawImage(OriginalImage, New Rectangle(0, 0, width, height), _
            New Rectangle(0, 0, OriginalImage.Width, OriginalImage.Height), _
            GraphicsUnit.Pixel)
        g.Dispose()

        'Create the file so it can be outputed with an extention .gif, /jpg, etc.
        myFileNameR = Mid(myImage, 1, Len(myImage) - Len(Path.GetExtension(myImage))) & "_" & ext
        resizedImage.Save(myFileNameR, extention)

        'Dispose both images
        OriginalImage.Dispose()
        resizedImage.Dispose()

    End Function
    ''' <summary>
    ''' Preview overload: reads the picture already shown in pbIn, saves it next to myFileName, and
    ''' then shows and measures the saved file.
    ''' </summary>
    Public Function resizePicture()

        'Create the extention and the name at the same time
        Dim ext As String
        If rbJpg.Checked = True Then
            extention = ImageFormat.Jpeg
            ext = ".jpg"
        End If
        If rbBmp.Checked = True Then
            extention = ImageFormat.Bmp
            ext = ".bmp"
        End If
        If rbPng.Checked = True Then
            extention = ImageFormat.Png
            ext = ".png"
        End If
        If rbWmf.Checked = True Then
            extention = ImageFormat.Wmf
            ext = ".wmf"
        End If
        If rbTiff.Checked = True Then
            extention = ImageFormat.Tiff
            ext = ".tif"
        End If
        If rbGiff.Checked = True Then
            extention = ImageFormat.Gif
            ext = ".gif"
        End If

        'Open the original Image.
        Dim OriginalImage As New Bitmap(pbIn.Image)

        'Set the size of your bitmap object to the size of the image, passed as an argument.
        Dim width As Integer
        Dim height As Integer
        Dim resizedImage As Bitmap
        Dim myFileStream As FileStream
        Dim myBR As BinaryReader
        Dim myMemoryStream As MemoryStream

        'reset dimensions
        Dim dimWidth As Integer = Val(txtWidth.Text)
        Dim dimHeight As Integer = Val(txtHeight.Text)
        Dim originalHeight, originalWidth As Integer
        Dim newHeight, newWidth As Integer

        'aspect ratio
        If chbAspect.Checked = True And chbAspect.Visible = True Then
            originalHeight = OriginalImage.Height
            originalWidth = OriginalImage.Width

            If dimWidth * originalHeight >= dimHeight * originalWidth Then
                newWidth = (originalWidth * dimHeight) / originalHeight
                newHeight = dimHeight
            ElseIf dimWidth * originalHeight < dimHeight * originalWidth Then
                newHeight = (dimWidth * originalHeight) / originalWidth
                newWidth = dimWidth
            End If

            dimWidth = newWidth
            dimHeight = newHeight
        End If

        If chbOpt.Checked = True Then
            dimWidth = OriginalImage.Width
            dimHeight = OriginalImage.Height
        End If

        width = dimWidth
        height = dimHeight
        resizedImage = New Bitmap(width, height)


        'Usage of the actual resizing
        Dim g As Graphics = Graphics.FromImage(resizedImage)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.DrawImage(OriginalImage, New Rectangle(0, 0, width, height), _
            New Rectangle(0, 0, OriginalImage.Width, OriginalImage.Height), _
            GraphicsUnit.Pixel)
        g.Dispose()

        'Create the file so it can be outputed with an extention .gif, /jpg, etc.
        myFileNameR = Mid(myFileName, 1, Len(myFileName) - Len(Path.GetExtension(myFileName))) & "_" & ext
        resizedImage.Save(myFileNameR, extention)

        'Dispose both images
        OriginalImage.Dispose()
        resizedImage.Dispose()

        'Convert the output type to FileStream for the BinaryReader.
        myFileStream = New FileStream(myFileNameR, FileMode.Open)
        'Convert the FileStream to a Integer for the BinaryReader.
        myBR = New BinaryReader(myFileStream)
        'Convert the BinaryReader to a Byte in MemoryStream.
        myMemoryStream = New MemoryStream(myBR.ReadBytes(CInt(myFileStream.Length)))
        'Close the BinaryReader.
        myBR.Close()
        'Convert the MemoryStream to a pbOut Image.
        pbOut.Image = System.Drawing.Image.FromStream(myMemoryStream)
        'Image Dimensions for output
        Dim outImage As Image = System.Drawing.Image.FromFile(myFileNameR)
        lblPicOutDim.Text = outImage.Size.ToString
        outImage.Dispose()

        Dim imageLen As Integer
        imageLen = CInt(FileLen(myFileNameR))
        Dim Format As String
        Format = String.Format("SIZE {0:#,0,}K", imageLen)
        lblOutSize.Text = Format

    End Function

    ''' <summary>
    ''' Unless OptimizeOnly keeps the original size, tells the user and returns False when X or Y
    ''' is empty or 0.
    ''' </summary>
    Private Function sizeIsSet() As Boolean
        If chbOpt.Checked Or (Val(txtWidth.Text) >= 1 And Val(txtHeight.Text) >= 1) Then Return True
        MsgBox("Please enter a width and height above 0")
        Return False
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub Form1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop

    End Sub

    Private Sub btnOpen_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnOpen.DragEnter
        ' Only file drops get the Copy effect; any other data keeps the default effect, and the
        ' drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub btnOpen_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles btnOpen.DragDrop
        myFileNameS = e.Data.GetData(DataFormats.FileDrop, True)
        ' Several files go through the batch routine, which runs its own size check and reports
        ' the count.
        If myFileNameS.Length > 1 Then
            MultipleFiles()
        ElseIf sizeIsSet() Then
            resizePicture(myFileNameS(0))
            MsgBox("1 File Resampled")
        End If
        ' Clears the path list after the drop has been handled.
        Array.Clear(myFileNameS, 0, myFileNameS.Length - 1)
    End Sub
    Private Sub llAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llAbout.Click
        ' The message runs on its own thread with the ServiceNotification option, so the form
        ' stays responsive while it is open.
        Dim myThread As New System.Threading.Thread(AddressOf myMessage)
        myThread.Start()
    End Sub
    Public Sub myMessage()
        Dim body As String
        body = "Yet Another Useless Kickass Program by CYTANEX" & vbCrLf & _
        "Picture Girdle's purpose is to resize and resample images quickly and easily.  Choose the" & vbCrLf & _
        "desired image output type, drag/drop images onto the 'Open' button.  Files are then resampled" & vbCrLf & _
        "and place in the original folder with a subscore following the original name." & vbCrLf & vbCrLf & _
        "As always CYTANEX software is free.  If you would like to make a donation or would just like to visit" & vbCrLf & _
        "our website and find other useless CYTANEX software Click 'OK'" & vbCrLf & vbCrLf & _
        "Special Thanks to Lars P. Berg For His Help With Fixing Maintain Aspect Ratio"

        ' OK opens the site through the shell, which hands the address to the default browser.
        If MessageBox.Show(body, "PictueGirdle1.3.1", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification) = DialogResult.OK Then
            Dim sInfo As New ProcessStartInfo
            sInfo.FileName = "http://www.cytanex.example"
            sInfo.UseShellExecute = True
            Process.Start(sInfo)
        End If
    End Sub

    Private Sub txtWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWidth.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then Exit Sub
        ' Only digit keys and Backspace reach the box, so typing cannot add signs or decimals to
        ' the size.
        If Not IsNumeric(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHeight.KeyPress
        ' Uses the same filter as the width box: Backspace passes, and any other non-digit key is
        ' discarded.
        If e.KeyChar = ChrW(Keys.Back) Then Exit Sub
        If Not IsNumeric(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub lblHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblHelp.LinkClicked
        ' Shell execution lets the system open the page in the default browser.
        Dim sInfo As New ProcessStartInfo
        sInfo.FileName = "http://www.cytanex.example/HowToUse/pictureGirdle.htm"
        sInfo.UseShellExecute = True
        'this try block is for removing the unhandled exception error that you get when you try to contact the site
        '   and are not online
        Try
            Process.Start(sInfo)
        Catch ex As Exception
            MsgBox("www.cytanex.example cannot be contacted.  Please check your internet connection")
        End Try
    End Sub

    Private Sub chbOpt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbOpt.CheckedChanged
        ' Hiding chbAspect also switches off aspect fitting, because both resize routines check
        ' its Visible state.
        If chbOpt.Checked Then
            txtWidth.Visible = False
            txtHeight.Visible = False
            chbAspect.Visible = False
            lblRes.Visible = True
            lblRes.Text = "Convert and" & vbCrLf & "Optimize Only"
        Else
            lblRes.Visible = False
            txtWidth.Visible = True
            txtHeight.Visible = True
            chbAspect.Visible = True
        End If
    End Sub

    Private Sub llAbout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAbout.LinkClicked

    End Sub
End Class
