' Drives FormImage as a user does, against the MariaDB that schema.sql sets up. Modal boxes are
' answered from a Timer, which ticks during their modal loop.
Public Class FormImageTests
    Implements IDisposable

    Private Const Connection As String = "Server=localhost;Port=3306;Database=user;Uid=imagesaving;Pwd=imagesaving;"

    Private Shared Function Sql(query As String, ParamArray values() As Object) As Object
        Using con As New MySqlConnection(Connection), cmd As New MySqlCommand(query, con)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            con.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Shared Function NewId() As String
        ' Gives the test- prefix plus 12 hex digits of a GUID, 17 characters in all, so Dispose
        ' can find every row a test made by that prefix alone.
        Return "test-" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit makes a new instance for each test and disposes it afterwards, so the rows a test
        ' stored are removed after that test, whether it passed or failed.
        Sql("DELETE FROM user.sample WHERE idno LIKE @p0", "test-%")
    End Sub

    Private Shared Function Store(bytes As Byte()) As String
        Dim id = NewId()
        Sql("INSERT INTO user.sample(idno, userimg) VALUES(@p0, @p1)", id, bytes)
        Return id
    End Function

    Private Shared Function NewPicture(width As Integer, height As Integer) As String
        ' The picture is written to the working directory and is not deleted. The full path is
        ' what gets typed into the file dialog.
        Dim path = IO.Path.GetFullPath(NewId() & ".png")
        Using bmp As New Bitmap(width, height)
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    Private Shared Function OpenForm() As FormImage
        ' Under Mono the dialog's InitialDirectory "c:\" is a folder of that name in the working
        ' directory. Kept empty, it spares the dialog making thumbnails, which can deadlock in
        ' Mono's file view when Open is pressed meanwhile.
        Directory.CreateDirectory("c:\")
        Dim form As New FormImage
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' Runs act, typing file into the file dialog and pressing Open, and returns the texts of the
    ' message boxes that it showed, closing each.
    Private Shared Function Answering(act As Action, Optional file As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' The open forms are copied first because closing a box changes
                ' Application.OpenForms while the loop runs.
                For Each f In Application.OpenForms.Cast(Of Form).ToList()
                    If f.Text = "Open" Then
                        ' The file name field is taken to be the first combo box of the DropDown
                        ' style, so this depends on the layout of the dialog's controls.
                        f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                        f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                    ElseIf f.GetType().Name = "MessageBoxForm" Then
                        ' The box's text is read from a private field of the message box form. If
                        ' that field were renamed, GetField would give Nothing and this line would
                        ' throw.
                        shown.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                        f.Close()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            act()
        Finally
            ' Disposing stops the timer, so boxes shown after act returns are not answered or
            ' recorded here.
            timer.Dispose()
        End Try
        Return shown
    End Function

    ' Uploads file, types id and presses Save; returns the texts of the boxes that Save showed.
    Private Shared Function SaveAs(form As FormImage, file As String, id As String) As List(Of String)
        ' The boxes shown by Upload are discarded. Only those shown by Save are returned.
        Answering(AddressOf form.btnUpload.PerformClick, file)
        form.txtID.Text = id
        Return Answering(AddressOf form.btnSave.PerformClick)
    End Function

    Private Shared Function GridRow(form As FormImage, id As String) As DataGridViewRow
        ' Single throws unless exactly one row holds id, so a missing row and a doubled row both
        ' fail the test.
        Return form.grd.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("idno").Value = id)
    End Function

    <Fact>
    Public Sub Start_ListsEveryStoredPicture()
        Dim id = Store(File.ReadAllBytes(NewPicture(4, 4)))
        Using form = OpenForm()
            ' Every stored row must be listed, including rows the tests did not make. COUNT(*)
            ' comes back as a Long, hence the CLng.
            Assert.Equal(CLng(Sql("SELECT COUNT(*) FROM user.sample")), form.grd.Rows.Count)
            Assert.Equal("Preview", GridRow(form, id).Cells("action").Value)
            Dim shown = form.grd.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText)
            ' The sequences are compared in the order of the grid's Columns collection, so a
            ' reordered or unhidden column fails the test.
            Assert.Equal({"Action", "ID No.", "User Image"}, shown)
        End Using
    End Sub

    <Fact>
    Public Sub Upload_ShowsThePictureChosen()
        Using form = OpenForm()
            ' An empty list means the upload showed no box. The picture must come through at its
            ' own 30 by 20 size.
            Assert.Empty(Answering(AddressOf form.btnUpload.PerformClick, NewPicture(30, 20)))
            Assert.Equal(New Size(30, 20), form.pBox.BackgroundImage.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Upload_OfNoPictureSaysSoAndGoesOn()
        Dim path = IO.Path.GetFullPath("not-a-picture.jpg")
        File.WriteAllText(path, "not a picture")
        Using form = OpenForm()
            Dim shown = Answering(AddressOf form.btnUpload.PerformClick, path)
            ' Single also checks that exactly one box was shown. Afterwards the picture box must
            ' stay empty.
            Assert.StartsWith("Cannot read file from disk.", shown.Single())
            Assert.Null(form.pBox.BackgroundImage)
        End Using
    End Sub

    <Fact>
    Public Sub Save_StoresTheChosenFileUnderTheId()
        Dim path = NewPicture(12, 8)
        Dim id = NewId()
        Using form = OpenForm()
            Assert.Equal({"Successfully saved!"}, SaveAs(form, path, id))
            ' The stored bytes must equal the file byte for byte, so the file is saved as read and
            ' not re-encoded.
            Assert.Equal(File.ReadAllBytes(path), Sql("SELECT userimg FROM user.sample WHERE idno = @p0", id))
            ' After saving, the picture box is cleared and the grid is reloaded to include the new
            ' id.
            Assert.Null(form.pBox.BackgroundImage)
            Assert.NotNull(GridRow(form, id))
        End Using
    End Sub

    <Fact>
    Public Sub Save_OfAStoredIdShowsTheDatabaseError()
        Dim stored = File.ReadAllBytes(NewPicture(4, 4))
        Dim id = Store(stored)
        Using form = OpenForm()
            ' The insert under an id already stored fails, and the server's message is shown in
            ' one box. The picture stored first must be left as it was.
            Assert.Contains("Duplicate entry", SaveAs(form, NewPicture(5, 5), id).Single())
            Assert.Equal(stored, Sql("SELECT userimg FROM user.sample WHERE idno = @p0", id))
        End Using
    End Sub

    <Fact>
    Public Sub Preview_ShowsTheRowsPicture()
        Dim bytes = File.ReadAllBytes(NewPicture(16, 9))
        Dim id = Store(bytes)
        Using form = OpenForm()
            ' What a click on the row's Preview button raises.
            Dim click = GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim preview = Sub() click.Invoke(form.grd, {New DataGridViewCellEventArgs(form.grd.Columns("action").Index, GridRow(form, id).Index)})
            preview()
            Assert.Equal(New Size(16, 9), form.pBox1.BackgroundImage.Size)
            ' Preview writes the row's bytes unchanged to image.jpg in the working directory.
            Assert.Equal(bytes, File.ReadAllBytes("image.jpg"))

            ' With the database out of reach, Preview shows the error and the form goes on.
            Dim con As MySqlConnection = GetType(FormImage).GetField("con", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
            con.ConnectionString = Connection.Replace("Port=3306", "Port=1")
            Assert.Contains("Unable to connect", Answering(preview).Single())
        End Using
    End Sub
End Class
