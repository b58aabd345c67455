''' <summary>
''' Tests drive Form1 through its buttons while timers answer the modal windows each click opens.
''' The click blocks inside that window's message loop, so the timer's tick runs there instead.
''' Choose is the shared step: it starts a 100 ms timer and clicks btnDisplay. The tick finds the
''' dialog, types the file name and presses Open or Cancel. MakeImage writes PNGs of distinct sizes
''' into the temp folder, so the shown image's size tells which file was loaded.
''' </summary>
Public Class Form1Tests

    ' Not deleted afterwards: the dialog remembers the folder of the last chosen file, and a
    ' remembered folder that is gone makes it refuse to open files on the program's next start.
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Private Function MakeImage(name As String, width As Integer, height As Integer) As String
        Dim file = Path.Combine(folder, name)
        ' The bitmap is blank; only its size matters, for example 30x20 against 40x10.
        Using bitmap As New Bitmap(width, height)
            bitmap.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ' Clicks btnDisplay and, in the dialog it opens, picks fileName, or cancels when fileName is Nothing.
    Private Sub Choose(form As Form1, fileName As String)
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' Any visible form other than the viewer counts as the dialog, and the timer keeps
                ' ticking until one appears.
                Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f IsNot form)
                If dialog Is Nothing Then Return
                timer.Stop()
                dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                ' The button is found by caption, so this relies on the dialog labelling them
                ' "Open" and "Cancel".
                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = If(fileName Is Nothing, "Cancel", "Open")).PerformClick()
            End Sub
        ' An empty folder to start in: Mono's dialog can deadlock on Open while it makes
        ' thumbnails of the images in the folder it shows.
        form.ofd.InitialDirectory = Directory.CreateDirectory(Path.Combine(folder, "start")).FullName
        timer.Start()
        Try
            form.btnDisplay.PerformClick()
        Finally
            ' Disposing in Finally stops a timer whose dialog never appeared, so it cannot act on
            ' a later test's window.
            timer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MainShowsTheViewerAndExitClosesIt()
        Dim shown As Form1 = Nothing
        Dim closedByExit = False
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                timer.Stop()
                shown = Application.OpenForms.OfType(Of Form1)().Single()
                shown.btnExit.PerformClick()
                ' This is read before the unconditional Dispose below, so it records only what
                ' Exit did.
                closedByExit = shown.IsDisposed
                shown.Dispose() ' ends Main even when Exit failed to
            End Sub
        timer.Start()
        ' Main returns only once the form is gone, so the tick runs inside its message loop.
        Form1.Main()
        timer.Dispose()
        Assert.Equal("Generalized picture viewer", shown.Text)
        Assert.True(closedByExit)
    End Sub

    <Fact>
    Public Sub DisplayShowsEachChosenImageAndCancelKeepsIt()
        Using form As New Form1()
            form.Show()
            Dim first = MakeImage("first.png", 30, 20)
            Dim second = MakeImage("second.png", 40, 10)
            Choose(form, first)
            Assert.Equal(first, form.lblFile.Text)
            Assert.Equal(New Size(30, 20), form.pic.Image.Size)
            Choose(form, second)
            Assert.Equal(second, form.lblFile.Text)
            Assert.Equal(New Size(40, 10), form.pic.Image.Size)
            Dim shownImage = form.pic.Image
            Choose(form, Nothing)
            Assert.Equal(second, form.lblFile.Text)
            ' Assert.Same shows that Cancel left the very Image object in place rather than
            ' reloading the file.
            Assert.Same(shownImage, form.pic.Image)
        End Using
    End Sub

    <Fact>
    Public Sub DisplayOfAFileThatIsNoImageSaysSoAndKeepsTheOldOne()
        Using form As New Form1()
            form.Show()
            Dim image = MakeImage("image.png", 30, 20)
            ' The .png name with text content lets the dialog accept the file, so the failure
            ' comes from decoding it.
            Dim text = Path.Combine(folder, "text.png")
            File.WriteAllText(text, "not an image")
            Choose(form, image)
            Dim shownImage = form.pic.Image
            Dim told = False
            Dim timer As New Timer() With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    ' The error box is recognised by having the viewer's own title.
                    Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f IsNot form AndAlso f.Text = form.Text)
                    If box Is Nothing Then Return
                    timer.Stop()
                    told = True
                    box.Close()
                End Sub
            timer.Start()
            ' Choose's timer answers the dialog and this one closes the error box that follows.
            Choose(form, text)
            timer.Dispose()
            Assert.True(told)
            Assert.Equal(image, form.lblFile.Text)
            Assert.Same(shownImage, form.pic.Image)
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesPathAndPicture()
        Using form As New Form1()
            form.Show()
            Choose(form, MakeImage("image.png", 30, 20))
            form.btnClear.PerformClick()
            Assert.Equal("", form.lblFile.Text)
            Assert.Null(form.pic.Image)
        End Using
    End Sub

End Class
