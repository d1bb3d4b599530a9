Imports PictureGirdle

Public Class Form1Tests

    ''' <summary>Creates and shows Form1 as Sub Main does.</summary>
    Private Shared Function ShownForm() As Form1
        Dim form As New Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function Find(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub StartShowsMainWindowWithControlsAndArt()
        Using form As Form1 = ShownForm()
            Assert.Equal("PictureGirdle 1.3.1", form.Text)
            Assert.NotNull(form.Icon)
            Assert.NotNull(form.BackgroundImage)
            For Each name As String In {"btnOpen", "Button1", "rbJpg", "rbBmp", "rbPng", "rbWmf", "rbTiff", "rbGiff", "chbAspect", "chbOpt", "lblHelp", "llAbout"}
                Assert.True(Find(form, name).Visible, name)
            Next
            Assert.Equal("640", Find(form, "txtWidth").Text)
            Assert.Equal("480", Find(form, "txtHeight").Text)
            Assert.NotNull(CType(Find(form, "pbIn"), PictureBox).BackgroundImage)
        End Using
    End Sub
End Class
