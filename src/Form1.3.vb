Imports System.IO.Ports
Imports MetroFramework
Imports zxing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports DS.Api.cUtils
Imports DS.Api.cConversion
Imports DS.Api.helper
Imports Gma.QrCodeNet.Encoding
Partial Public Class Form1
    Inherits MetroFramework.Forms.MetroForm

    Private Sub 生成_Click(sender As Object, e As EventArgs)
        Dim dr As DialogResult
        Dim oldPath As String
        Dim newPath As String

        dr = OpenFileDialog1.ShowDialog()
        If dr <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        oldPath = OpenFileDialog1.FileName
        ' Lowercasing lets the .jpg/.png test match any case; the lowered path is what gets logged
        ' and passed to Create2Code.
        newPath = LCase(oldPath)

        If newPath = "" Then
            MessageBox.Show("请选择生成二维码的图片！", "提示信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        TextBox5.AppendText("选择图片：" & newPath)
        TextBox5.ScrollToCaret()

        ' Other files exit silently after being logged; the test finds the extension anywhere in
        ' the path, not only at its end.
        If Not (newPath.Contains(".jpg") Or newPath.Contains(".png")) Then
            Exit Sub
        End If
        If MessageBox.Show("确定生成二维码？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Create2Code(newPath)
    End Sub
End Class
