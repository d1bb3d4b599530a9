Imports System.Drawing.Imaging
Imports System.IO
Imports System.Reflection
Imports PictureGirdle

''' <summary>
''' The program's jobs, each through Form1 as Sub Main creates and shows it. A timer
''' answers the dialogs that a job opens, as a person would.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private Shared ReadOnly originalPath As String = Environment.GetEnvironmentVariable("PATH")
    ''' <summary>
    ''' Resolves four directories above the test's base directory and then stubs/browser, so it only
    ''' works while the build output sits at that depth below the folder holding stubs.
    ''' </summary>
    Private Shared ReadOnly stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "browser"))
    ''' <summary>
    ''' Each test instance gets its own temporary folder named with a new GUID, so pictures and logs
    ''' from different tests never collide.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "PictureGirdle" & Guid.NewGuid().ToString("N"))
    Private ReadOnly browserLog As String = Path.Combine(folder, "browser.log")
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A fresh Form1 per test instance means checkbox, radio button and text box settings changed
    ''' by one test never reach another.
    ''' </summary>
    Private ReadOnly form As New Form1
    Private Const NoSize As String = "Please enter a width and height above 0"

    ''' <summary>
    ''' Showing the form and pumping pending messages once gives its controls handles and layout
    ''' before any test clicks them or reads Visible.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(folder)
        form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Restores PATH because UseBrowserStandIn changes it for the whole process, then deletes the
    ''' temporary folder with everything the form saved into it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Environment.SetEnvironmentVariable("PATH", originalPath)
        Directory.Delete(folder, True)
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches every nested container and takes the first match, so a missing name throws
        ' rather than returning Nothing.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Private Sub CallHandler(ByVal name As String, ByVal sender As String, ByVal e As EventArgs)
        ' Invokes a private instance handler of Form1 by reflection, passing the control with the
        ' given name as sender, as the event itself would.
        GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Find(Of Control)(sender), e})
    End Sub

    Private Function NewPicture(ByVal name As String, ByVal width As Integer, ByVal height As Integer) As String
        Dim file As String = Path.Combine(folder, name)
        ' Writes a blank PNG of the requested size, giving each test an input with a known size.
        Using picture As New Bitmap(width, height)
            picture.Save(file, ImageFormat.Png)
        End Using
        Return file
    End Function

    Private Function Saved(ByVal name As String) As Image
        ' Image.FromFile keeps the file locked until the image is disposed, so callers wrap the
        ' result in Using.
        Return Image.FromFile(Path.Combine(folder, name))
    End Function

    Private Function SavedSize(ByVal name As String) As Size
        ' Disposing here frees the file before a later resizePicture call writes the same name
        ' again.
        Using image As Image = Saved(name)
            Return image.Size
        End Using
    End Function

    Private Shared Function SizeText(ByVal file As String) As String
        ' Divides the byte length by 1000 and rounds halves up, so 1500 bytes gives "SIZE 2K" and
        ' 1499 bytes gives "SIZE 1K"; tests compare this with the form's size labels.
        Return "SIZE " & Math.Round(New FileInfo(file).Length / 1000, MidpointRounding.AwayFromZero) & "K"
    End Function

    ''' <summary>Runs action while a timer hands each dialog that it opens, in turn, to the next answer.</summary>
    Private Sub Answering(ByVal action As Action, ByVal ParamArray answers As Action(Of Form)())
        Dim answered As New List(Of Form)
        ' A Windows Forms timer ticks on the UI thread, and keeps ticking while action is blocked
        ' inside a modal dialog's message loop.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Takes the first visible open form other than the main window
                                   ' that has not yet been answered, so each dialog is handled
                                   ' once and in the order it appears.
                                   Dim dialog As Form = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(open) open IsNot form AndAlso open.Visible AndAlso Not answered.Contains(open))
                                   ' Once every answer has been used, any later dialog is left
                                   ' alone.
                                   If dialog Is Nothing OrElse answered.Count = answers.Length Then Return
                                   answered.Add(dialog)
                                   ' Invoke runs the answer on the thread that owns the dialog,
                                   ' which matters when a message box runs on a thread of its own.
                                   dialog.Invoke(answers(answered.Count - 1), dialog)
                               End Sub
        timer.Start()
        action()
        ' The timer lives only while action runs; dialogs shown after it returns get no answer.
        timer.Dispose()
        ' Fails the test unless exactly as many dialogs appeared as there were answers.
        Assert.Equal(answers.Length, answered.Count)
    End Sub

    Private Shared Sub Click(ByVal dialog As Form, ByVal button As String)
        ' First throws when no button carries that text, which makes a changed dialog layout fail
        ' loudly.
        dialog.Controls.OfType(Of Button)().First(Function(control) control.Text = button).PerformClick()
    End Sub

    ''' <summary>Types the paths into the Open dialog's file name box, each in quotes when there are several, and clicks Open.</summary>
    Private Shared Function Choose(ByVal ParamArray files As String()) As Action(Of Form)
        Return Sub(dialog)
                   ' The file name entry is picked out as the only editable drop-down box, unlike
                   ' the drop-down list boxes in the dialog.
                   Dim fileName As ComboBox = dialog.Controls.OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown)
                   ' A single path goes in bare; several are each wrapped in quotes and separated
                   ' by spaces, e.g. "a.png" "b.png".
                   fileName.Text = If(files.Length = 1, files(0), String.Join(" ", files.Select(Function(file) """" & file & """")))
                   Click(dialog, "Open")
               End Sub
    End Function

    ''' <summary>Notes the message box's text and clicks OK.</summary>
    Private Sub Ok(ByVal box As Form)
        ' Reads the non-public field msgbox_text from the box before dismissing it, so tests can
        ' compare shown messages in order.
        messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
        Click(box, "OK")
    End Sub

    Private Sub ClickOpen(ByVal ParamArray answers As Action(Of Form)())
        ' The button is looked up at this point and its PerformClick is what Answering runs while
        ' the Open dialog is answered.
        Answering(AddressOf Find(Of Button)("btnOpen").PerformClick, answers)
    End Sub

    Private Sub Drop(ByVal ParamArray files As String())
        ' Builds FileDrop data holding the given paths and expects every drop to end in exactly
        ' one message box, which Ok records.
        Answering(Sub() CallHandler("btnOpen_DragDrop", "btnOpen", New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)), AddressOf Ok)
    End Sub

    ''' <summary>Points BROWSER_STANDIN_LOG at this test's log and puts the browser stand-in on PATH or leaves it off.</summary>
    Private Sub UseBrowserStandIn(ByVal onPath As Boolean)
        Environment.SetEnvironmentVariable("BROWSER_STANDIN_LOG", browserLog)
        ' Prepends the site and help script directories, separated by colons as on Unix, so they
        ' are searched first; with False PATH is only the original, and neither script can be
        ' found.
        Environment.SetEnvironmentVariable("PATH", If(onPath, Path.Combine(stubs, "site") & ":" & Path.Combine(stubs, "help") & ":", "") & originalPath)
    End Sub

    ''' <summary>Waits, with the form still answering, for the browser stand-in to report the address it opened.</summary>
    Private Function OpenedAddress() As String
        Dim deadline As Date = Date.Now.AddSeconds(20)
        ' AndAlso binds tighter than OrElse, so the loop ends when the log holds a finished line
        ' or after 20 seconds, pumping events every 50 ms so dialogs and timers keep running.
        Do Until File.Exists(browserLog) AndAlso File.ReadAllText(browserLog).EndsWith(vbLf) OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        ' Returns the trimmed log text, or Nothing when nothing was written before the deadline.
        Return If(File.Exists(browserLog), File.ReadAllText(browserLog).Trim(), Nothing)
    End Function

    <Fact>
    Public Sub StartShowsMainWindowWithControlsAndArt()
        Assert.Equal("PictureGirdle 1.3.1", form.Text)
        Assert.NotNull(form.Icon)
        Assert.NotNull(form.BackgroundImage)
        For Each name As String In {"btnOpen", "Button1", "rbJpg", "rbBmp", "rbPng", "rbWmf", "rbTiff", "rbGiff", "chbAspect", "chbOpt", "lblHelp", "llAbout"}
            Assert.True(Find(Of Control)(name).Visible, name)
        Next
        Assert.Equal("640", Find(Of TextBox)("txtWidth").Text)
        Assert.Equal("480", Find(Of TextBox)("txtHeight").Text)
        Assert.NotNull(Find(Of PictureBox)("pbIn").BackgroundImage)
    End Sub

    <Fact>
    Public Sub OpenOnePictureShowsItInBothPreviewsWithItsSize()
        ' A 300 by 200 picture is shown unchanged in both previews, and the size label matches
        ' SizeText of the input file.
        Dim picture As String = NewPicture("one.png", 300, 200)
        ClickOpen(Choose(picture))
        Assert.Equal(New Size(300, 200), Find(Of PictureBox)("pbIn").Image.Size)
        Assert.Equal(New Size(300, 200), Find(Of PictureBox)("pbOut").Image.Size)
        Assert.Equal("{Width=300, Height=200}", Find(Of Label)("lblPicInDim").Text)
        Assert.Equal(SizeText(picture), Find(Of Label)("lblInSize").Text)
    End Sub

    <Fact>
    Public Sub ResampleAndSaveWritesTheOpenedPictureKeepingItsAspectAndShowsIt()
        ' The 1000 by 2000 picture is fitted into 640 by 480 with its aspect kept: height limits
        ' it, giving 480 and 1000 × 480 / 2000 = 240 wide.
        ClickOpen(Choose(NewPicture("tall.png", 1000, 2000)))
        Find(Of Button)("Button1").PerformClick()
        Using image As Image = Saved("tall_.jpg")
            Assert.Equal(New Size(240, 480), image.Size)
            Assert.Equal(ImageFormat.Jpeg.Guid, image.RawFormat.Guid)
        End Using
        Assert.Equal(New Size(240, 480), Find(Of PictureBox)("pbOut").Image.Size)
        Assert.Equal("{Width=240, Height=480}", Find(Of Label)("lblPicOutDim").Text)
        Assert.Equal(SizeText(Path.Combine(folder, "tall_.jpg")), Find(Of Label)("lblOutSize").Text)
        ' With the width emptied, a resample must show only the size warning.
        Find(Of TextBox)("txtWidth").Text = ""
        Answering(AddressOf Find(Of Button)("Button1").PerformClick, AddressOf Ok)
        Assert.Equal({NoSize}, messages)
    End Sub

    <Fact>
    Public Sub ResampleWithNoPictureOpenedDoesNothing()
        ' Resampling before opening, and again after the Open dialog is cancelled, must leave the
        ' output preview empty.
        Find(Of Button)("Button1").PerformClick()
        ClickOpen(Sub(dialog) Click(dialog, "Cancel"))
        Find(Of Button)("Button1").PerformClick()
        Assert.Null(Find(Of PictureBox)("pbOut").Image)
    End Sub

    <Fact>
    Public Sub OpeningSeveralPicturesSavesEachOne()
        ' Two chosen files are each saved with "_" added to the name, and a single summary message
        ' reports the count.
        ClickOpen(Choose(NewPicture("a.png", 64, 48), NewPicture("b.png", 64, 48)), AddressOf Ok)
        Assert.True(File.Exists(Path.Combine(folder, "a_.jpg")))
        Assert.True(File.Exists(Path.Combine(folder, "b_.jpg")))
        Assert.Equal({"2 Pictures Resampled"}, messages)
    End Sub

    <Fact>
    Public Sub DroppingFilesOnOpenSavesThem()
        Drop(NewPicture("one.png", 64, 48))
        Assert.True(File.Exists(Path.Combine(folder, "one_.jpg")))
        Drop(NewPicture("a.png", 64, 48), NewPicture("b.png", 64, 48))
        Assert.True(File.Exists(Path.Combine(folder, "a_.jpg")))
        Assert.True(File.Exists(Path.Combine(folder, "b_.jpg")))
        ' A zero width makes every later drop, single or several, show the size warning and write
        ' no file.
        Find(Of TextBox)("txtWidth").Text = "0"
        Drop(NewPicture("c.png", 64, 48))
        Drop(NewPicture("d.png", 64, 48), NewPicture("e.png", 64, 48))
        Assert.False(File.Exists(Path.Combine(folder, "c_.jpg")) Or File.Exists(Path.Combine(folder, "d_.jpg")))
        Assert.Equal({"1 File Resampled", "2 Pictures Resampled", NoSize, NoSize}, messages)
    End Sub

    <Fact>
    Public Sub EachFormatButtonChoosesTheFormatAndExtension()
        Dim picture As String = NewPicture("a.png", 64, 48)
        ' libgdiplus, like GDI+, has no WMF encoder and writes such a picture as PNG.
        For Each choice In {("rbJpg", ".jpg", ImageFormat.Jpeg), ("rbBmp", ".bmp", ImageFormat.Bmp), ("rbPng", ".png", ImageFormat.Png),
                            ("rbWmf", ".wmf", ImageFormat.Png), ("rbTiff", ".tif", ImageFormat.Tiff), ("rbGiff", ".gif", ImageFormat.Gif)}
            Find(Of RadioButton)(choice.Item1).Checked = True
            ' Calls the form's resize routine directly, skipping the dialogs, so the checked radio
            ' button alone decides format and extension.
            form.resizePicture(picture)
            Using image As Image = Saved("a_" & choice.Item2)
                Assert.Equal(choice.Item3.Guid, image.RawFormat.Guid)
            End Using
        Next
    End Sub

    Private Function KeyRefused(ByVal box As String, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        CallHandler(box & "_KeyPress", box, e)
        ' Handled set to True means the handler swallowed the key.
        Return e.Handled
    End Function

    <Fact>
    Public Sub SizeBoxesTakeOnlyDigitsAndBackspace()
        For Each box As String In {"txtWidth", "txtHeight"}
            Assert.True(KeyRefused(box, "a"c))
            Assert.False(KeyRefused(box, "7"c))
            ' ChrW(Keys.Back) is the backspace character, code 8.
            Assert.False(KeyRefused(box, ChrW(Keys.Back)))
        Next
    End Sub

    <Fact>
    Public Sub SizeIsFittedStretchedOrKeptWithOptimizeOnly()
        Dim picture As String = NewPicture("wide.png", 2000, 1000)
        ' 2000 by 1000 fitted into 640 by 480 uses the smaller scale, 640 / 2000 = 0.32 against
        ' 480 / 1000 = 0.48, giving 640 by 320.
        form.resizePicture(picture)
        Assert.Equal(New Size(640, 320), SavedSize("wide_.jpg"))
        Find(Of CheckBox)("chbAspect").Checked = False
        ' With aspect off the picture is stretched to exactly the entered 640 by 480.
        form.resizePicture(picture)
        Assert.Equal(New Size(640, 480), SavedSize("wide_.jpg"))
        Find(Of CheckBox)("chbOpt").Checked = True
        Assert.False(Find(Of TextBox)("txtWidth").Visible Or Find(Of TextBox)("txtHeight").Visible Or Find(Of CheckBox)("chbAspect").Visible)
        Assert.True(Find(Of Label)("lblRes").Visible)
        Assert.Equal("Convert and" & vbCrLf & "Optimize Only", Find(Of Label)("lblRes").Text)
        Find(Of TextBox)("txtWidth").Text = "" ' hidden and unused
        ' Optimize-only keeps the original 2000 by 1000 even though the width box is empty.
        form.resizePicture(picture)
        Assert.Equal(New Size(2000, 1000), SavedSize("wide_.jpg"))
        Find(Of CheckBox)("chbOpt").Checked = False
        Assert.True(Find(Of TextBox)("txtWidth").Visible And Find(Of TextBox)("txtHeight").Visible And Find(Of CheckBox)("chbAspect").Visible)
        Assert.False(Find(Of Label)("lblRes").Visible)
    End Sub

    <Fact>
    Public Sub HelpOpensItsPageOrSaysTheSiteCannotBeContacted()
        ' With the browser scripts off PATH, the help link cannot open its page and a message box
        ' reports it.
        UseBrowserStandIn(False)
        Answering(Sub() CallHandler("lblHelp_LinkClicked", "lblHelp", New LinkLabelLinkClickedEventArgs(Nothing)), AddressOf Ok)
        Assert.Equal({"www.cytanex.example cannot be contacted.  Please check your internet connection"}, messages)
        UseBrowserStandIn(True)
        ' No dialog is expected here, so the handler is called directly and the opened address is
        ' read back from the log.
        CallHandler("lblHelp_LinkClicked", "lblHelp", New LinkLabelLinkClickedEventArgs(Nothing))
        Assert.Equal("http://www.cytanex.example/HowToUse/pictureGirdle.htm", OpenedAddress())
    End Sub

    <Fact>
    Public Sub AboutShowsItsMessageOnItsOwnThreadAndOkOpensTheSite()
        UseBrowserStandIn(True)
        Dim address As String = Nothing
        Answering(Sub()
                      ' The About handler returns while its message box still waits, so nothing
                      ' has been recorded yet; OpenedAddress then pumps events until the timer
                      ' answers the box and its OK opens the site.
                      CallHandler("llAbout_Click", "llAbout", EventArgs.Empty)
                      Assert.Empty(messages) ' the box waits on its own thread while the handler returns
                      address = OpenedAddress()
                  End Sub, AddressOf Ok)
        Assert.StartsWith("Yet Another Useless Kickass Program by CYTANEX", messages.Single())
        Assert.Equal("http://www.cytanex.example", address)
    End Sub
End Class
