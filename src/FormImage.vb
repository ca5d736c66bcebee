' A Windows Forms screen that stores picture files as binary blobs in a MySQL table and shows them
' again. Upload shows the chosen file in pBox and remembers its path; Save reads that file's
' bytes, inserts them under the ID typed in txtID, then reloads the grid through previewme. Each
' grid row has a Preview button whose click passes the row's idno to fetchImage, which writes that
' blob to image.jpg in the working directory and shows it in pBox1. The form shares one
' connection, con, across all these methods.
Imports System.IO
Imports MySql.Data.MySqlClient
Public Class FormImage
    ''' <summary>
    ''' The one connection used by every query on this form; each method closes it again when it
    ''' finishes or fails.
    ''' </summary>
    Private con As MySqlConnection
    ''' <summary>
    ''' Set only by the upload handler; if no file was chosen, the FileStream in the save handler
    ''' fails and its error is shown in a message box.
    ''' </summary>
    Dim fullPath As String
    Public Sub New()
        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        con = New MySqlConnection("Server=localhost;Port=3306;Database=user;Uid=imagesaving;Pwd=imagesaving;")
    End Sub
    Public Function previewme() As DataTable
        Try
            Dim query As String
            ' The constant 'Preview' column gives every row an action cell, which
            ' grd_InitializeLayout turns into the clickable button.
            query = "SELECT 'Preview' as action, idno,userimg FROM user.sample"

            Dim adapter As MySqlDataAdapter
            Dim dsMain As New DataSet
            adapter = New MySqlDataAdapter(query, con)
            ' Fill opens con when it is closed and leaves it as it found it, so this works both on
            ' Load and from the save handler, where con is already open.
            adapter.Fill(dsMain, "data")
            Return dsMain.Tables("data")

        Catch ex As Exception
            MsgBox(ex.Message)
            ' On error the function returns Nothing, so the grid ends up with no rows.
            Exit Function
        End Try
    End Function

    Public Sub fetchImage(ByVal id As String)
        ' Image.FromFile keeps image.jpg locked until the image is disposed, so the old picture
        ' must be released here before the file can be recreated below.
        If pBox1.BackgroundImage IsNot Nothing Then
            pBox1.BackgroundImage.Dispose()
            pBox1.BackgroundImage = Nothing
        End If

        Dim dsFoto As DataSet
        Dim dtFoto As DataTable
        Dim sqlFoto As String
        Dim drFoto As DataRow
        Dim bytFoto() As Byte
        Dim filNewWriteStream As FileStream

        Try

            Dim adapter As New MySqlDataAdapter
            con.Open()
            adapter.SelectCommand = New MySqlCommand("SELECT idno,userimg FROM user.sample WHERE idno = ?idno", con)
            adapter.SelectCommand.Parameters.Add(New MySqlParameter("@idno", id))
            dsFoto = New DataSet("dset")
            adapter.Fill(dsFoto)
            dtFoto = dsFoto.Tables(0)
            con.Close()
        Catch ex As Exception
            MsgBox(ex.Message())
            con.Close()
            Exit Sub
        End Try

        dtFoto = dsFoto.Tables(0)

        ' The blob is always written as image.jpg whatever format was uploaded; Image.FromFile
        ' detects the format from the bytes, not the extension.
        filNewWriteStream = New FileStream("image.jpg", FileMode.Create)
        For Each drFoto In dtFoto.Rows
            bytFoto = drFoto("userimg")
            filNewWriteStream.Write(bytFoto, 0, bytFoto.Length)
            filNewWriteStream.Close()
            filNewWriteStream = Nothing
            pBox1.BackgroundImage = Image.FromFile("image.jpg")
            pBox1.Refresh()
        Next
        con.Close()
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        Dim streamer As Stream = Nothing
        OpenFileDialog.InitialDirectory = "c:\"
        OpenFileDialog.Filter = "JPEG (*.jpg;*.jpeg)|*.jpg|PNG (*.png)|*.png"

        OpenFileDialog.FilterIndex = 1
        OpenFileDialog.RestoreDirectory = True

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            Try

                ' The stream only proves the file can be opened; the picture itself is loaded from
                ' the path.
                streamer = OpenFileDialog.OpenFile()
                If Not streamer Is Nothing Then
                    fullPath = OpenFileDialog.FileName
                    ' The old image is disposed only after the new one loads, so a file that fails
                    ' to load leaves the previous picture showing.
                    Dim oldImage As Image = pBox.BackgroundImage
                    pBox.BackgroundImage = System.Drawing.Image.FromFile(fullPath)
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                End If


            Catch Ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
            Finally
                ' Check this again, since we need to make sure we didn't throw an exception on open.
                If (streamer IsNot Nothing) Then
                    streamer.Close()
                End If
            End Try
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim command As New MySqlCommand
            Dim stream As New FileStream(fullPath, FileMode.Open, FileAccess.Read)
            ' VB array bounds are the last index, so a 2048-byte file gives bytes(0 To 2047),
            ' exactly its length.
            Dim bytes(stream.Length - 1) As Byte
            stream.Read(bytes, 0, stream.Length)
            stream.Close()

            con.Open()
            Dim iquery As String = "INSERT INTO user.sample(idno, userimg) VALUES(?idno, ?bin_data)"

            command.Connection = con
            command.CommandText = iquery
            command.Parameters.Add(New MySqlParameter("@idno", txtID.Text))
            command.Parameters.Add(New MySqlParameter("@bin_data", bytes))
            command.ExecuteNonQuery()

            MsgBox("Successfully saved!")
            If pBox.BackgroundImage IsNot Nothing Then pBox.BackgroundImage.Dispose()
            pBox.BackgroundImage = Nothing
            ' con is still open here, so Fill leaves it open and the next line closes it.
            grd.DataSource = previewme()
            con.Close()

        Catch ex As Exception
            con.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub grd_ClickCellButton(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grd.ClickCellButton
        ' The clicked row's idno becomes the lookup key for the query in fetchImage.
        fetchImage(e.Cell.Row.GetCellValue("idno").ToString())
    End Sub

    Private Sub grd_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
        ' The grid is read-only, a click selects the whole row, and each row can be resized on its
        ' own.
        With e.Layout.Bands(0)
            .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
            .Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        End With
        For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In e.Layout.Bands(0).Columns
            With col
                ' Keys are lowercased so the column names match whatever case the query returns;
                ' any column other than these three is hidden.
                Select Case .Key.ToLower
                    Case "action"
                        .Header.Caption = "Action"
                        .Width = 80
                        .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button

                        .CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                        .CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle
                        .CellAppearance.ForeColor = Color.Blue
                    Case "idno"
                        .Header.Caption = "ID No."
                        .Width = 80
                    Case "userimg"
                        .Header.Caption = "User Image"
                        .Width = 50
                        .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Image
                    Case Else
                        .Hidden = True
                End Select
            End With
        Next
    End Sub

    Private Sub FormImage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is filled once when the form loads, then again after each save.
        grd.DataSource = previewme()
    End Sub
End Class
