' Lets the user pick an image, confirms, and then shows the QR code text decoded from it. The
' click handler checks the chosen path and passes the lowercased path to ReadQrCode, which calls
' DecodeQrCode and fills tb_Qr_Content only when text comes back.
Imports System.IO.Ports
Imports MetroFramework
Imports zxing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports DS.Api.cUtils
Imports DS.Api.cConversion
Imports DS.Api.helper
Partial Public Class Form1
    Inherits MetroFramework.Forms.MetroForm

    Private Sub btn_Read_Img_Click(sender As Object, e As EventArgs) Handles btn_Read_Img.Click
        Dim dr As DialogResult
        Dim oldPath As String
        Dim newPath As String

        dr = OpenFileDialog.ShowDialog()
        ' Cancelling the dialog stops here, before anything is logged.
        If dr <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        oldPath = OpenFileDialog.FileName
        ' Lowercasing lets the .jpg/.png test match any case; the lowered path is what gets logged
        ' and passed to ReadQrCode.
        newPath = LCase(oldPath)

        If newPath = "" Then
            MessageBox.Show("请选择生成二维码的图片！", "提示信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' No line break is appended, so successive selections run together in the log.
        tb_Read_Log.AppendText("选择图片：" & newPath)
        tb_Read_Log.ScrollToCaret()

        ' Contains matches ".jpg" or ".png" anywhere in the path, so "c:\x.png.dir\a.gif" still
        ' passes.
        If Not (newPath.Contains(".jpg") Or newPath.Contains(".png")) Then
            Exit Sub
        End If
        If MessageBox.Show("确定生成二维码？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        ReadQrCode(newPath)
    End Sub

    ' 解析图片中的二维码，内容放进二维码内容框
    Private Sub ReadQrCode(path As String)
        Dim text As String

        text = DecodeQrCode(path)
        ' An empty result leaves the previous content box text unchanged.
        If text = "" Then
            MessageBox.Show("图片中没有可识别的二维码！", "提示信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        tb_Qr_Content.Text = text
    End Sub
End Class
