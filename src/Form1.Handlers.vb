' Handles the form's QR code workflow. The generate button checks the four text fields, encodes
' the content at medium error correction, draws it with a centered logo, saves a PNG under a name
' not yet on disk and shows it in the preview panel. The index field carries a numeric suffix from
' one generation to the next, so repeated clicks yield numbered files. The folder and logo buttons
' fill their text boxes through dialogs, and each text box's change handler writes its non-empty
' value into user settings at once. DecodeQrCode reads text back from an image file with ZXing.
Imports System.Drawing.Imaging
Imports System.IO
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render
Imports ZXing

Partial Public Class Form1
    Inherits MetroFramework.Forms.MetroForm

    ''' <summary>
    ''' Suffix for the next output file name, shared by every click. It stays 0 until a name
    ''' collides or an attempt finishes, so the first file has no number.
    ''' </summary>
    Private index As Integer

    ''' <summary>
    ''' 生成二维码方法
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_Gen_QR_Click(sender As Object, e As EventArgs) Handles btn_Gen_QR.Click
        Dim size As DrawingSize
        Dim fileName As String
        Dim g As Graphics
        Dim imgHeight As Integer
        Dim logo As Image
        Dim logoPos As Point
        Dim codeImage As Bitmap
        Dim qrCode As QrCode
        Dim encoder As QrEncoder
        Dim renderer As GraphicsRenderer
        Dim imgWidth As Integer
        Dim tries As Integer

        Me.ml_Help.Focus()
        ' Each required field is checked in turn, and the first empty one stops generation with
        ' its own message before the button is disabled.
        If Me.tb_Qr_Content.Text = "" Then
            MessageBox.Show(Global.二维码生成器.My.Resources.message5, Global.二维码生成器.My.Resources.message3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If Me.tb_File_Name.Text = "" Then
            MessageBox.Show(Global.二维码生成器.My.Resources.message6, Global.二维码生成器.My.Resources.message3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If Me.tb_Path_To_Save.Text = "" Then
            MessageBox.Show(Global.二维码生成器.My.Resources.message8, Global.二维码生成器.My.Resources.message3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If Me.tb_Logo_Path.Text = "" Then
            MessageBox.Show(Global.二维码生成器.My.Resources.message7, Global.二维码生成器.My.Resources.message3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' 验证文件是否存在
        If Not My.Computer.FileSystem.FileExists(Me.tb_Logo_Path.Text) Then
            MessageBox.Show(Global.二维码生成器.My.Resources.message9, Global.二维码生成器.My.Resources.message3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' The button is disabled while work runs. The Finally block re-enables it and sets its
        ' final caption even if encoding, drawing or saving throws, for example when CInt rejects
        ' a non-numeric module size.
        Me.btn_Gen_QR.Text = Global.二维码生成器.My.Resources.message_nt
        Me.btn_Gen_QR.Enabled = False
        Try
            ' The previous preview image is disposed first. Image.FromFile keeps its file open
            ' until disposal, so this releases the last PNG shown.
            If Me.pb_Generated.Image IsNot Nothing Then Me.pb_Generated.Image.Dispose()
            Me.pb_Generated.Image = Nothing

            encoder = New QrEncoder(ErrorCorrectionLevel.M)
            qrCode = encoder.Encode(Me.tb_Qr_Content.Text)
            ' With the name qr and index 0 the file is qr.png, and with index 3 it is qr3.png.
            ' Both are joined to the folder through the lblRoad resource string.
            If index <> 0 Then
                fileName = Me.tb_Path_To_Save.Text & Global.二维码生成器.My.Resources.lblRoad & Me.tb_File_Name.Text & index.ToString() & ".png"
            Else
                fileName = Me.tb_Path_To_Save.Text & Global.二维码生成器.My.Resources.lblRoad & Me.tb_File_Name.Text & ".png"
            End If

            ' Each module is tb_Module_Size pixels, with a two-module quiet zone on every side. For
            ' example, 25 modules at 5 pixels give (25 + 4) * 5 = 145 pixels.
            renderer = New GraphicsRenderer(New FixedModuleSize(CInt(Me.tb_Module_Size.Text), QuietZoneModules.Two), Brushes.Black, Brushes.White)
            ' SizeCalculator returns the full side length including the quiet zone. The bitmap is
            ' square because the QR matrix is square.
            size = renderer.SizeCalculator.GetSize(qrCode.Matrix.Width)
            codeImage = New Bitmap(size.CodeWidth, size.CodeWidth)
            g = Graphics.FromImage(codeImage)
            renderer.Draw(g, qrCode.Matrix)
            logo = Image.FromFile(Me.tb_Logo_Path.Text)
            ' Centers the logo at its own pixel size without scaling, using integer division. A
            ' 145-pixel code and a 45-pixel logo put it at (50, 50), and a logo larger than the
            ' code gets negative offsets.
            logoPos = New Point((codeImage.Width - logo.Width) \ 2, (codeImage.Height - logo.Height) \ 2)
            g.DrawImage(logo, logoPos.X, logoPos.Y, logo.Width, logo.Height)
            ' The Graphics and the logo are released before saving, so only codeImage stays open.
            g.Dispose()
            logo.Dispose()

            ' Probes candidate names until one is free, and each taken name bumps index: qr.png,
            ' then qr1.png, then qr2.png. After 1001 taken names, tries reaches 1001 and the loop
            ' ends without saving.
            tries = 0
            Do
                If Not My.Computer.FileSystem.FileExists(fileName) Then
                    codeImage.Save(fileName, ImageFormat.Png)
                    Exit Do
                End If
                index += 1
                fileName = Me.tb_Path_To_Save.Text & Global.二维码生成器.My.Resources.lblRoad & Me.tb_File_Name.Text & index.ToString() & ".png"
                tries += 1
            Loop While tries <= 1000
            codeImage.Dispose()

            ' Blocks the UI thread for two seconds before the saved file is checked.
            Threading.Thread.Sleep(2000)

            ' A tries value above 1000 means no free name was found. Otherwise the file just
            ' written must also be confirmed on disk before it is previewed.
            If tries <= 1000 AndAlso My.Computer.FileSystem.FileExists(fileName) Then
                MessageBox.Show(Global.二维码生成器.My.Resources.message2, Global.二维码生成器.My.Resources.message1, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' The dimensions are read through a stream that is closed at once, and the
                ' PictureBox is then sized to match the image.
                Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                    Dim img As Image = Image.FromStream(fs)
                    imgWidth = img.Width
                    imgHeight = img.Height
                    img.Dispose()
                End Using
                Me.pb_Generated.Width = imgWidth
                Me.pb_Generated.Height = imgHeight
                Me.pb_Generated.Image = Image.FromFile(fileName)
                ' Centers the preview in the panel. The / operator gives a Double that CInt
                ' rounds, so a 300-pixel panel and a 145-pixel image give 77.5 and a position of
                ' 78.
                Me.pb_Generated.Location = New Point(CInt((Me.pnl_Preview.Width - Me.pb_Generated.Width) / 2), CInt((Me.pnl_Preview.Height - Me.pb_Generated.Height) / 2))
            Else
                MessageBox.Show(Global.二维码生成器.My.Resources.message28, Global.二维码生成器.My.Resources.message1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' Advancing index after every attempt makes the next click start from a new suffix,
            ' even when this save used the unnumbered name.
            index += 1
        Finally
            Me.btn_Gen_QR.Text = Global.二维码生成器.My.Resources.message_del
            Me.btn_Gen_QR.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' 选择生成图片生成路径
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_Choose_Folder_Click(sender As Object, e As EventArgs) Handles btn_Choose_Folder.Click
        Dim result As DialogResult
        Dim path As String
        Me.ml_Help.Focus()
        Me.FolderBrowserDialog.Description = Global.二维码生成器.My.Resources.message18
        result = Me.FolderBrowserDialog.ShowDialog()
        If result = DialogResult.OK Then
            path = Me.FolderBrowserDialog.SelectedPath
            ' An empty selected path leaves the existing save folder untouched.
            If path <> "" Then
                Me.tb_Path_To_Save.Text = path
            End If
        End If
    End Sub

    ''' <summary>
    ''' 选择二维码中间的图片
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_Choose_Logo_Click(sender As Object, e As EventArgs) Handles btn_Choose_Logo.Click
        Dim result As DialogResult
        Dim path As String
        Me.ml_Help.Focus()
        ' The hint message is shown before the dialog on every click, and cancelling the dialog
        ' keeps the old logo path.
        MessageBox.Show(Global.二维码生成器.My.Resources.message19, Global.二维码生成器.My.Resources.message1, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        result = Me.OpenFileDialog.ShowDialog()
        If result = DialogResult.OK Then
            path = Me.OpenFileDialog.FileName
            Me.tb_Logo_Path.Text = path
        End If
    End Sub

    ''' <summary>
    ''' 打开输出文件夹
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_Open_Folder_Click(sender As Object, e As EventArgs) Handles btn_Open_Folder.Click
        Me.ml_Help.Focus()
        If Me.tb_Path_To_Save.Text = "" Then
            MessageBox.Show(Global.二维码生成器.My.Resources.message26, Global.二维码生成器.My.Resources.message3, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' Process.Start on a folder path opens it in the shell. The path is not checked for
        ' existence here.
        Process.Start(Me.tb_Path_To_Save.Text)
    End Sub

    Private Sub ml_Help_Click(sender As Object, e As EventArgs) Handles ml_Help.Click
        ' Shows the default frmAbout instance without making it modal.
        My.Forms.frmAbout.Show()
    End Sub

    Private Sub tb_Qr_Content_TextChanged(sender As Object, e As EventArgs) Handles tb_Qr_Content.TextChanged
        ' Empty text is not saved, so clearing the box leaves the last non-empty value in
        ' settings. Save runs on every change, and the three handlers below follow the same rule.
        If Me.tb_Qr_Content.Text <> "" Then
            My.Settings.QrContent = Me.tb_Qr_Content.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub tb_File_Name_TextChanged(sender As Object, e As EventArgs) Handles tb_File_Name.TextChanged
        If Me.tb_File_Name.Text <> "" Then
            My.Settings.FileName = Me.tb_File_Name.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub tb_Path_To_Save_TextChanged(sender As Object, e As EventArgs) Handles tb_Path_To_Save.TextChanged
        If Me.tb_Path_To_Save.Text <> "" Then
            My.Settings.SavePath = Me.tb_Path_To_Save.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub tb_Logo_Path_TextChanged(sender As Object, e As EventArgs) Handles tb_Logo_Path.TextChanged
        If Me.tb_Logo_Path.Text <> "" Then
            My.Settings.LogoPath = Me.tb_Logo_Path.Text
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' 二维码解析
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function DecodeQrCode(path As String) As String
        ' Returns an empty string when no code is found in the image.
        Dim reader As New BarcodeReader()
        ' Decoded content is interpreted as UTF-8, so non-ASCII text is read correctly.
        reader.Options.CharacterSet = "UTF-8"
        Dim bmp As New Bitmap(path)
        ' The bitmap is disposed as soon as Decode returns, which releases the image file before
        ' the text is returned.
        Dim result As ZXing.Result = reader.Decode(bmp)
        bmp.Dispose()
        If result Is Nothing Then
            Return ""
        End If
        Return result.Text
    End Function

End Class
