' Lets the user pick an image file and shows it in a picture box, with buttons to clear it or
' close the window; a file that fails to load leaves the current image and label unchanged.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <STAThread()>
    Shared Sub Main()
        Application.Run(New Form1())
    End Sub 'Main

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnDisplay_Click(sender As Object, e As EventArgs) Handles btnDisplay.Click
        If ofd.ShowDialog() <> DialogResult.OK Then
            Return
        End If
        Dim oldImage = pic.Image
        Try
            pic.Image = Image.FromFile(ofd.FileName)
        Catch ex As OutOfMemoryException ' what Image.FromFile throws for a file that is not an image
            MessageBox.Show("Not a valid image: " & ofd.FileName, Text)
            Return
        End Try
        ' Disposed only after the new image is in place, so the box never shows a disposed image.
        oldImage?.Dispose()
        lblFile.Text = ofd.FileName
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        lblFile.Text = ""
        ' The null check covers clicking Clear when no image is shown.
        pic.Image?.Dispose()
        pic.Image = Nothing
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

End Class
