Imports System.Drawing.Imaging
Imports WebCam_Capture


Public Class Form1

    Dim m_clicked As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If btnPreview.Text = "Preview" Then

            ' Stop the WebCam
            WebCamCapture.Stop()

            ' Set the frequency in which to pick up images
            WebCamCapture.TimeToCapture_milliseconds = Convert.ToInt32(NumericUpDown1.Value)

            ' Start the preview
            WebCamCapture.Start(0)
            PictImage.Image = Nothing

            m_clicked = False

            ' enable button to let user click
            Me.btnClick.Enabled = True

            ' Set the preview button text to "Stop"
            Me.btnPreview.Text = "Stop"

            Me.btnPreview.ForeColor = System.Drawing.Color.Red
        ElseIf btnPreview.Text = "Stop" Then

            WebCamCapture.Stop() 'stop the webcam

            Me.btnClick.Enabled = False ' disable button which lets user to press

            ' Set the preview button text to "Preview"
            Me.btnPreview.Text = "Preview"

            Me.btnPreview.ForeColor = System.Drawing.Color.Green

            PictPreview.Image = Nothing

        ElseIf btnPreview.Text = "Done" Then

            WebCamCapture.Stop()
            PictPreview.Image = PictImage.Image

            If m_clicked = True Then Me.btnReg.Enabled = True

        End If

    End Sub

    'Applies the preview speed setting
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        If NumericUpDown1.Value > NumericUpDown1.Maximum Then
            NumericUpDown1.Value = NumericUpDown1.Maximum
        ElseIf NumericUpDown1.Value < NumericUpDown1.Minimum Then
            NumericUpDown1.Value = NumericUpDown1.Minimum
        End If

        NumericUpDown1.Validate()
        WebCamCapture.TimeToCapture_milliseconds = Convert.ToInt32(NumericUpDown1.Value)
    End Sub

    'Loads form
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the frequency in which to pick up images
        WebCamCapture.TimeToCapture_milliseconds = Convert.ToInt32(NumericUpDown1.Value)
    End Sub

    'Event handler for when an image is captured, copy image over from WebCam
    Private Sub WebCamCapture_ImageCaptured(ByVal source As Object, ByVal e As WebcamEventArgs) Handles WebCamCapture.ImageCaptured
        ' Set the PictureBox image property to this image.
        ' Note WebCamEventArgs has a member called WebCamImage that we can use instead of using the Source object
        PictPreview.Image = e.WebCamImage
    End Sub

    'Event handler for closing the form
    Private Sub Form1_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        WebCamCapture.Stop()
    End Sub

    'Sets the preview speed
    Private Sub btnSetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTime.Click
        WebCamCapture.Stop()
        WebCamCapture.Start(0)
    End Sub

    'When the user clicks the click button, the current preview picture is kept as the captured image.
    Private Sub btnClick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClick.Click
        ' Keeps the last captured image, once one has arrived
        If PictPreview.Image Is Nothing Then Exit Sub
        PictImage.Image = PictPreview.Image
        m_clicked = True
        Me.btnPreview.Text = "Done"
        Me.btnPreview.ForeColor = System.Drawing.Color.Green
    End Sub

    'Method to close form
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        WebCamCapture.Stop()
        End
    End Sub

    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        Dim dR As System.Data.OleDb.OleDbDataReader
        Dim imgObject As Bitmap
        Dim facePath As String

        facePath = FaceImagePath(Me.txtuser.Text)
        If facePath Is Nothing Then
            MessageBox.Show("The username is not valid")
            Exit Sub
        End If

        dCon.Open()
        Me.comCheck.Parameters("UserName").Value = Me.txtuser.Text
        Try
            dR = Me.comCheck.ExecuteReader()
        Catch ex As Exception
            dCon.Close()
            Throw
        End Try

        If dR.Read() = True Then
            MessageBox.Show("The username already exists")
            dCon.Close()
            Exit Sub
        End If
        dR.Close()

        Me.comAdd.Parameters("UserName").Value = Me.txtuser.Text
        ' The password is kept as a random salt and its PBKDF2 hash, both in Base64
        Using pbkdf2 As New System.Security.Cryptography.Rfc2898DeriveBytes(Me.txtPass.Text, 16, 100000, System.Security.Cryptography.HashAlgorithmName.SHA256)
            Me.comAdd.Parameters("Password").Value = Convert.ToBase64String(pbkdf2.Salt) & ":" & Convert.ToBase64String(pbkdf2.GetBytes(16))
        End Using
        Me.comAdd.Parameters("Image").Value = Me.txtuser.Text & ".jpg"

        Try
            Me.comAdd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error writing to database")
            dCon.Close()
            Exit Sub
        End Try

        dCon.Close()

        imgObject = AltColorToGray(Me.PictImage.Image)
        Me.Cursor = Cursors.WaitCursor
        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(facePath))
        imgObject.Save(facePath, ImageFormat.Jpeg)
        Me.PictImage.Image = imgObject

        Me.Cursor = Cursors.Arrow
        MessageBox.Show("Done!")

        Me.txtuser.Text = ""
        Me.txtPass.Text = ""
        Me.PictImage.Image = Nothing
        Me.PictPreview.Image = Nothing
        Me.btnPreview.Text = "Preview"
        Me.btnClick.Enabled = False
        Me.btnReg.Enabled = False
        Me.txtuser.Focus()
        dCon.Close()
    End Sub

    Private Function FaceImagePath(ByVal userName As String) As String
        Dim baseDir As String = System.IO.Path.GetFullPath("faces")
        If Not baseDir.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
            baseDir = baseDir & System.IO.Path.DirectorySeparatorChar
        End If
        Dim fullPath As String
        Try
            fullPath = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseDir, userName & ".jpg"))
        Catch ex As Exception
            Return Nothing
        End Try
        If Not fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
            Return Nothing
        End If
        Return fullPath
    End Function

    Private Function AltColorToGray(ByVal sourceImage As Image) As Bitmap

        Dim grayImage As New System.Drawing.Bitmap(sourceImage.Width, sourceImage.Height)
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(grayImage)

        ' the grayscale or greyscale color matrix
        Dim array As Single()() = New Single(4)() {New Single() {0.3F, 0.3F, 0.3F, 0, 0}, _
                                                   New Single() {0.59F, 0.59F, 0.59F, 0, 0}, _
                                                   New Single() {0.11F, 0.11F, 0.11F, 0, 0}, _
                                                   New Single() {0, 0, 0, 1, 0}, _
                                                   New Single() {0, 0, 0, 0, 1}}

        Dim greyMatrix As New System.Drawing.Imaging.ColorMatrix(array)
        Dim attributes As New System.Drawing.Imaging.ImageAttributes


        attributes.SetColorMatrix(greyMatrix)
        'destination rectangle, then source x, y, source width, source height and GraphicsUnit


        Try
            g.DrawImage(sourceImage, New Rectangle(0, 0, sourceImage.Width, sourceImage.Height), 0, 0, sourceImage.Width, sourceImage.Height, GraphicsUnit.Pixel, attributes)
        Finally
            g.Dispose()
            attributes.Dispose()
        End Try

        Return grayImage
    End Function

End Class
