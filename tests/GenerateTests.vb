Imports 二维码生成器

''' <summary>生成文件, 生成二维码 with a logo, and Form1.CreateQRCode.</summary>
Public Class GenerateTests
    Inherits WindowTest

    ''' <summary>
    ''' This fills the three fields that every generate path uses. Folder does not exist yet, so a
    ''' successful write relies on the program creating it.
    ''' </summary>
    Private Sub Fill(content As String, name As String)
        Window.tb_Qr_Content.Text = content
        Window.tb_File_Name.Text = name
        Window.tb_Path_To_Save.Text = Folder
    End Sub

    <Fact>
    Public Sub LoadOffersTheSizesWithTenChosen()
        ' The size list as loaded: 10 is preselected, the separate module size box shows 5, and
        ' the read log is hidden.
        Assert.Equal({"5", "10", "15", "20"}, Window.cb_Module_Size.Items.Cast(Of String)())
        Assert.Equal("10", Window.cb_Module_Size.SelectedItem)
        Assert.Equal("5", Window.tb_Module_Size.Text)
        Assert.False(Window.tb_Read_Log.Visible)
    End Sub

    <Fact>
    Public Sub SaveFileWritesAReadablePngAndNumbersTheNextOne()
        Fill("生成文件 test 1", "code")
        Dim shown = Answering(Sub() Window.btn_Save_QR.PerformClick())
        Assert.Equal({"提示:已生成"}, shown)
        Assert.Equal("生成文件 test 1", ReadPng(Written("code")))
        ' The picture box takes the size of the image, so at module size 10 the two sizes are
        ' equal.
        Dim tenPixels As Size = Window.pb_Generated.Image.Size
        Assert.Equal(tenPixels, Window.pb_Generated.Size)

        ' A second save with the same name writes code1.png beside code.png instead of
        ' overwriting. At module size 5 both sides are halved by integer division, e.g. 300 by 300
        ' becomes 150 by 150.
        Window.cb_Module_Size.SelectedItem = "5"
        Answering(Sub() Window.btn_Save_QR.PerformClick())
        Assert.Equal("生成文件 test 1", ReadPng(Written("code1")))
        Assert.Equal(New Size(tenPixels.Width \ 2, tenPixels.Height \ 2), Window.pb_Generated.Size)
        Assert.True(Window.btn_Save_QR.Enabled)
    End Sub

    <Fact>
    Public Sub SaveFileThatFailsSaysSoAndFreesTheButton()
        ' 3000 lowercase letters are more than even the largest QR code holds, so encoding fails,
        ' a notice is shown and no file is written.
        Fill(New String("a"c, 3000), "long")
        Assert.Equal({"提示:生成失败"}, Answering(Sub() Window.btn_Save_QR.PerformClick()))
        Assert.False(IO.File.Exists(Written("long")))
        ' A file now sits where the output folder belongs, so the write fails with an IOException
        ' that escapes the click. The button must still be enabled and labelled 生成 afterwards.
        IO.File.WriteAllBytes(Folder, New Byte() {})
        Fill("content", "name")
        Assert.Throws(Of IO.IOException)(Sub() Window.btn_Save_QR.PerformClick())
        Assert.True(Window.btn_Save_QR.Enabled)
        Assert.Equal("生成", Window.btn_Save_QR.Text)
    End Sub

    <Fact>
    Public Sub GenerateWithLogoWritesAReadablePngWithTheLogoInTheMiddle()
        Dim logo As String = IO.Path.Combine(Root, "logo.png")
        ' The logo is a solid red 12 by 12 picture, so a logo drawn in the middle shows up as an
        ' exact red ARGB value at the saved PNG's center pixel.
        Using picture As New Bitmap(12, 12)
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(Color.Red)
            End Using
            picture.Save(logo, Imaging.ImageFormat.Png)
        End Using
        Fill("生成二维码 logo", "logo")
        Window.tb_Logo_Path.Text = logo
        Dim shown = Answering(Sub() Window.btn_Gen_QR.PerformClick())
        Assert.Equal({"提示:已生成"}, shown)
        ' The code must still decode while the logo covers its middle.
        Assert.Equal("生成二维码 logo", ReadPng(Written("logo")))
        Using saved As New Bitmap(Written("logo"))
            Assert.Equal(Color.Red.ToArgb(), saved.GetPixel(saved.Width \ 2, saved.Height \ 2).ToArgb())
        End Using
        Assert.True(Window.btn_Gen_QR.Enabled)
    End Sub

    <Fact>
    Public Sub EmptyFieldsWarnAndWriteNothing()
        ' The checks take one missing field in turn: content, name, logo path, then a logo path to
        ' a missing file. Each check shows only its warning and none of them may write a file or
        ' create the folder.
        Fill("", "empty")
        Assert.Equal({"警告:二维码内容不能为空，请填写！"}, Answering(Sub() Window.btn_Save_QR.PerformClick()))
        Fill("content", "")
        Assert.Equal({"警告:文件名不能为空，请填写！"}, Answering(Sub() Window.btn_Gen_QR.PerformClick()))
        Fill("content", "empty")
        Window.tb_Logo_Path.Text = ""
        Assert.Equal({"警告:Logo图片不能为空，请选择！"}, Answering(Sub() Window.btn_Gen_QR.PerformClick()))
        Window.tb_Logo_Path.Text = IO.Path.Combine(Root, "missing.png")
        Assert.Equal({"警告:Logo图片不存在，请重新选择！"}, Answering(Sub() Window.btn_Gen_QR.PerformClick()))
        Assert.False(IO.File.Exists(Written("empty")))
        Assert.False(IO.Directory.Exists(Folder))
    End Sub

    <Fact>
    Public Sub CreateQRCodeMakesTheFolderAndOverwrites()
        ' CreateQRCode is called directly with a folder that does not exist. The second call with
        ' the same name replaces the first file instead of numbering a new one, as the save button
        ' does.
        Form1.CreateQRCode("first", "shared", Folder)
        Form1.CreateQRCode("second", "shared", Folder)
        Assert.True(IO.Directory.Exists(Folder))
        Assert.Equal("second", ReadPng(Written("shared")))
        ' A failed encode shows the notice and leaves the earlier file untouched.
        Assert.Equal({"提示:生成失败"}, Answering(Sub() Form1.CreateQRCode(New String("a"c, 3000), "shared", Folder)))
        Assert.Equal("second", ReadPng(Written("shared")))
    End Sub
End Class
