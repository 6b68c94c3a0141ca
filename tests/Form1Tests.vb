Imports System.Data.OleDb
Imports Xunit

''' <summary>
''' Each test drives a live Form1 through its buttons and then checks its controls, the SQLite file
''' behind dCon, and the message-box texts that messages gathers in order across the test.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As Form1
    Private ReadOnly messages As New List(Of String)

    ' Each test runs in a new working folder with users.db, as the README's start makes it, and an empty faces/.
    Public Sub New()
        ' Relative paths used below and by the form, such as faces, resolve against this new temp
        ' folder, so no test sees another test's files.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        IO.Directory.CreateDirectory("faces")
        ' The form is created before the table script runs because Execute works through the
        ' form's own dCon connection.
        form = New Form1()
        ' UserTab.sql is read from beside the test assembly, not from the temp working folder.
        Execute(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UserTab.sql")))
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    ''' <summary>
    ''' Returns how many rows the reader yields, which is 0 for statements such as INSERT or CREATE
    ''' TRIGGER; dCon is opened and closed around each call.
    ''' </summary>
    Private Function Execute(ByVal sql As String) As Integer
        form.dCon.Open()
        Dim reader As OleDbDataReader = New OleDbCommand With {.CommandText = sql, .Connection = form.dCon}.ExecuteReader()
        Dim rows As Integer = 0
        While reader.Read()
            rows += 1
        End While
        form.dCon.Close()
        Return rows
    End Function

    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        ' Polls for up to five seconds, pumping the message loop so the camera timer and the
        ' form's handlers can run on this thread; the final Assert fails the test if the condition
        ' never held.
        Dim until As Date = Date.Now.AddSeconds(5)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(condition())
    End Sub

    ' Clicks a button, noting and closing each message box that the click shows (Mono's keeps its text in msgbox_text).
    Private Sub Click(ByVal button As Button)
        ' A Windows Forms timer ticks only while a message loop runs, so it fires while
        ' PerformClick is blocked in a modal message box; every open form other than the tested
        ' one is taken for a message box.
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                     For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                         ' GetField gives Nothing on a runtime without this
                                         ' private field, and GetValue then throws.
                                         messages.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                                         box.Close()
                                     Next
                                 End Sub
        closer.Start()
        button.PerformClick()
        ' Stopping once the click returns keeps the closer from touching windows opened later in
        ' the test.
        closer.Stop()
    End Sub

    ''' <summary>
    ''' Preview, a wait for the first frame, capture, then the Done click leave the form ready to
    ''' register this name with the password secret.
    ''' </summary>
    Private Sub CapturePicture(ByVal userName As String)
        form.txtuser.Text = userName
        form.txtPass.Text = "secret"
        Click(form.btnPreview)
        WaitFor(Function() form.PictPreview.Image IsNot Nothing)
        Click(form.btnClick)
        Click(form.btnPreview)
    End Sub

    <Fact>
    Public Sub StartOpensTheRegisterForm()
        Assert.True(form.Visible)
        Assert.Equal("Register", form.Text)
    End Sub

    <Fact>
    Public Sub PreviewShowsFramesAndStopClearsThem()
        Click(form.btnPreview)
        WaitFor(Function() form.PictPreview.Image IsNot Nothing)
        Assert.Equal("Stop", form.btnPreview.Text)
        Assert.Equal(Color.Red, form.btnPreview.ForeColor)
        Assert.True(form.btnClick.Enabled)

        ' The 200 ms sleep and DoEvents let queued ticks and handlers finish before the cleared
        ' preview is checked.
        Click(form.btnPreview)
        Threading.Thread.Sleep(200)
        Application.DoEvents()
        Assert.Null(form.PictPreview.Image)
        Assert.Equal("Preview", form.btnPreview.Text)
        Assert.Equal(Color.Green, form.btnPreview.ForeColor)
        Assert.False(form.btnClick.Enabled)
    End Sub

    <Fact>
    Public Sub PreviewSpeedSetsTheIntervalAndSetRestartsTheCamera()
        ' 30 is set by the form, not the stub's default of 100, and a new NumericUpDown1 value
        ' reaches the camera at once, before btnSetTime is clicked.
        Assert.Equal(30, form.WebCamCapture.TimeToCapture_milliseconds)
        form.NumericUpDown1.Value = 50
        Assert.Equal(50, form.WebCamCapture.TimeToCapture_milliseconds)
        Click(form.btnSetTime)
        WaitFor(Function() form.PictPreview.Image IsNot Nothing)
    End Sub

    <Fact>
    Public Sub ClickKeepsTheFrameAndDoneShowsIt()
        Click(form.btnPreview)
        ' This click can come before the first frame arrives, and the preview must still be
        ' running afterwards.
        Click(form.btnClick)
        Assert.Equal("Stop", form.btnPreview.Text)
        WaitFor(Function() form.PictPreview.Image IsNot Nothing)
        Click(form.btnClick)
        Dim kept As Image = form.PictImage.Image
        Assert.NotNull(kept)
        Assert.Equal("Done", form.btnPreview.Text)
        Assert.Equal(Color.Green, form.btnPreview.ForeColor)
        Assert.False(form.btnReg.Enabled)

        Click(form.btnPreview)
        Threading.Thread.Sleep(200)
        Application.DoEvents()
        ' Same checks that the very Image kept by btnClick is shown, not a copy.
        Assert.Same(kept, form.PictPreview.Image)
        Assert.True(form.btnReg.Enabled)
    End Sub

    <Fact>
    Public Sub RegisterAddsTheUserAndSavesTheFaceInGrey()
        ' Deleting faces checks that registering creates the folder itself.
        IO.Directory.Delete("faces")
        CapturePicture("alice")
        Click(form.btnReg)
        Assert.Equal({"Done!"}, messages)
        Assert.Equal(1, Execute("SELECT * FROM UserTab WHERE UserName = 'alice' AND [Image] = 'alice.jpg'"))
        ' The password is read with the sqlite3 tool because Execute only counts rows; it is
        ' base64 salt, a colon and base64 of 16 PBKDF2-SHA256 bytes over 100000 rounds, recomputed
        ' here from secret.
        Dim sqlite As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("sqlite3", "users.db ""SELECT [Password] FROM UserTab""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim stored As String() = sqlite.StandardOutput.ReadToEnd().Trim().Split(":"c)
        Using pbkdf2 As New Security.Cryptography.Rfc2898DeriveBytes("secret", Convert.FromBase64String(stored(0)), 100000, Security.Cryptography.HashAlgorithmName.SHA256)
            Assert.Equal(stored(1), Convert.ToBase64String(pbkdf2.GetBytes(16)))
        End Using
        Using face As New Bitmap("faces/alice.jpg")
            Dim pixel As Color = face.GetPixel(10, 10)
            ' In a grey image red and blue are equal; the range of 3 allows for JPEG loss.
            Assert.InRange(pixel.B - pixel.R, -3, 3)
        End Using
        Assert.Equal("", form.txtuser.Text)
        Assert.Null(form.PictImage.Image)
        Assert.False(form.btnReg.Enabled)
    End Sub

    <Fact>
    Public Sub RegisterRefusesBadNamesDuplicatesAndFailedInserts()
        ' This name is refused with the first message and no row or file is written.
        CapturePicture("../alice")
        Click(form.btnReg)
        ' Inserting the row directly makes the second click meet an existing name.
        Execute("INSERT INTO UserTab VALUES ('alice', 'old', 'alice.jpg')")
        form.txtuser.Text = "alice"
        Click(form.btnReg)
        ' The trigger aborts every INSERT, so the new name bob reaches the insert and takes the
        ' database error path.
        Execute("CREATE TRIGGER refuse BEFORE INSERT ON UserTab BEGIN SELECT RAISE(ABORT, 'refused'); END")
        form.txtuser.Text = "bob"
        Click(form.btnReg)

        Assert.Equal({"The username is not valid", "The username already exists", "Error writing to database"}, messages)
        ' Only the directly inserted row remains, and none of the three refusals leaves a face
        ' file behind.
        Assert.Equal(1, Execute("SELECT * FROM UserTab"))
        Assert.Empty(IO.Directory.GetFiles("faces"))
    End Sub
End Class
