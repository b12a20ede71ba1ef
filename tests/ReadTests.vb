Imports 二维码生成器

''' <summary>解析二维码: a QR code picture read back into the content box.</summary>
Public Class ReadTests
    Inherits WindowTest

    Private Function ReadPicture(path As String) As List(Of String)
        Window.OpenFileDialog.FileName = path
        Return Answering(Sub() Window.btn_Read_Img.PerformClick())
    End Function

    <Fact>
    Public Sub ProgramsOwnPngIsReadIntoTheContentBox()
        Form1.CreateQRCode("解析 read back 123", "read", Folder)
        Window.tb_Qr_Content.Text = ""
        ReadPicture(Written("read"))
        Assert.Equal("解析 read back 123", Window.tb_Qr_Content.Text)
        Assert.Equal("选择图片：" & Written("read"), Window.tb_Custom_Content.Text)
    End Sub

    <Fact>
    Public Sub PictureWithNoCodeWarnsAndLeavesTheContent()
        Dim blank As String = IO.Path.Combine(Root, "blank.png")
        Using picture As New Bitmap(60, 60)
            picture.Save(blank, Imaging.ImageFormat.Png)
        End Using
        Window.tb_Qr_Content.Text = "kept"
        Dim shown = ReadPicture(blank)
        Assert.Equal(3, shown.Count)
        Assert.StartsWith("提示信息:", shown(2))
        Assert.Equal("kept", Window.tb_Qr_Content.Text)
    End Sub

    <Fact>
    Public Sub OtherFilesAreLoggedAndNotRead()
        Dim other As String = IO.Path.Combine(Root, "other.bmp")
        IO.File.WriteAllBytes(other, New Byte() {})
        Window.tb_Qr_Content.Text = "kept"
        Dim shown = ReadPicture(other)
        Assert.Single(shown)
        Assert.Equal("kept", Window.tb_Qr_Content.Text)
    End Sub
End Class
