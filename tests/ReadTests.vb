Imports 二维码生成器

''' <summary>解析二维码: a QR code picture read back into the content box.</summary>
Public Class ReadTests
    Inherits WindowTest

    ''' <summary>
    ''' This sets the file the dialog will return, clicks read, and returns the caption and text of
    ''' each window answered along the way.
    ''' </summary>
    Private Function ReadPicture(path As String) As List(Of String)
        Window.OpenFileDialog.FileName = path
        Return Answering(Sub() Window.btn_Read_Img.PerformClick())
    End Function

    <Fact>
    Public Sub ProgramsOwnPngIsReadIntoTheContentBox()
        ' Round trip: the program's own output must decode back to the exact text, Chinese
        ' included. The log line records the chosen path after a full-width colon.
        Form1.CreateQRCode("解析 read back 123", "read", Folder)
        Window.tb_Qr_Content.Text = ""
        ReadPicture(Written("read"))
        Assert.Equal("解析 read back 123", Window.tb_Qr_Content.Text)
        Assert.Equal("选择图片：" & Written("read"), Window.tb_Read_Log.Text)
    End Sub

    <Fact>
    Public Sub PictureWithNoCodeWarnsAndLeavesTheContent()
        Dim blank As String = IO.Path.Combine(Root, "blank.png")
        Using picture As New Bitmap(60, 60)
            picture.Save(blank, Imaging.ImageFormat.Png)
        End Using
        Window.tb_Qr_Content.Text = "kept"
        Dim shown = ReadPicture(blank)
        ' A PNG with no code shows the picture dialog, then a confirm question answered with its
        ' default button, then the not-found notice; the content box keeps its text.
        Assert.Equal({"选择图片:", "二维码生成器:确定生成二维码？", "提示信息:图片中没有可识别的二维码！"}, shown)
        Assert.Equal("kept", Window.tb_Qr_Content.Text)
    End Sub

    <Fact>
    Public Sub OtherFilesAreLoggedAndNotRead()
        ' For an empty .bmp, only the picture dialog appears and the content box is left
        ' unchanged.
        Dim other As String = IO.Path.Combine(Root, "other.bmp")
        IO.File.WriteAllBytes(other, New Byte() {})
        Window.tb_Qr_Content.Text = "kept"
        Dim shown = ReadPicture(other)
        Assert.Equal({"选择图片:"}, shown)
        Assert.Equal("kept", Window.tb_Qr_Content.Text)
    End Sub
End Class
