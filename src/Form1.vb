' Builds QR code images with high error correction and saves them as PNG files, through a shared
' helper and through the form's generate button. On load, the form fills the module-size list and
' restores the last file name, save path, logo path and content from the application settings. The
' generate handler checks the inputs and encodes the content. It then picks a file name that does
' not exist yet by appending the Count field, writes the PNG, and reloads it into the preview box,
' centred in its panel. Count is shared between clicks, so file names keep climbing for as long as
' the form is open.
Imports System.IO
Imports System.Drawing.Imaging
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render

Partial Public Class Form1
    Inherits MetroFramework.Forms.MetroForm

    ''' <summary>
    ''' Numeric suffix for generated file names, where zero means no suffix. It only ever grows:
    ''' while skipping existing files, and once more after each attempt that gets past encoding.
    ''' </summary>
    Private Count As Integer

    ''' <summary>
    ''' 生成二维码
    ''' </summary>
    Public Shared Sub CreateQRCode(CodeString As String, PicName As String, FilePath As String)
        Dim qrCode As QrCode '二维码
        Dim qrImageFileName As String 'file full Path
        Dim qrEncoder As QrEncoder '编码器
        Dim render As GraphicsRenderer '绘图
        Dim CodeStream As System.IO.FileStream '文件流

        qrEncoder = New QrEncoder(ErrorCorrectionLevel.H)
        qrCode = New QrCode
        ' TryEncode returns False instead of throwing when the content cannot be encoded at level
        ' H, so the method reports this and writes nothing.
        If Not qrEncoder.TryEncode(CodeString, qrCode) Then
            MessageBox.Show("生成失败", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        render = New GraphicsRenderer(New FixedModuleSize(10, QuietZoneModules.Two),
                                      Brushes.Black,
                                      Brushes.White)
        If Not Directory.Exists(FilePath) Then
            Directory.CreateDirectory(FilePath)
        End If
        ' The parts are joined with a backslash, so FilePath is expected to have no trailing
        ' separator.
        qrImageFileName = FilePath & "\" & PicName & ".png"

        CodeStream = New FileStream(qrImageFileName, FileMode.Create)
        Using CodeStream
            render.WriteToStream(qrCode.Matrix, ImageFormat.Png, CodeStream)
        End Using
    End Sub

    ''' <summary>
    ''' 加载：尺寸列表、上次保存的内容
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.cb_Module_Size.Items.AddRange(New Object() {"5", "10", "15", "20"})
        ' Index 1 selects "10", the same module size that CreateQRCode uses.
        Me.cb_Module_Size.SelectedIndex = 1
        Me.tb_File_Name.Text = My.Settings.FileName
        Me.tb_Path_To_Save.Text = My.Settings.SavePath
        Me.tb_Logo_Path.Text = My.Settings.LogoPath
        Me.tb_Qr_Content.Text = My.Settings.QrContent
        ' 解析日志框盖在预览图上，平时不显示
        Me.tb_Read_Log.Hide()
    End Sub

    ''' <summary>
    ''' 生成
    ''' </summary>
    Private Sub btn_Save_QR_Click(sender As Object, e As EventArgs) Handles btn_Save_QR.Click
        Dim qrCode As QrCode '二维码
        Dim QRCodeFileName As String '生成的二维码名称（包含路径）
        Dim ImgHeight As Integer '图片高度
        Dim qrEncoder As QrEncoder '编码器
        Dim render As GraphicsRenderer '绘图
        Dim ImgWidth As Integer '图片宽度
        Dim RoundCount As Integer '轮询次数（避免循环）
        Dim CodeStream As System.IO.FileStream '文件流
        Dim ImgStream As System.IO.FileStream '读取文件流

        Me.ml_Help.Select()

        '输入验证
        If Me.tb_Qr_Content.Text = "" Then
            MessageBox.Show("二维码内容不能为空，请填写！", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.tb_File_Name.Text = "" Then
            MessageBox.Show("文件名不能为空，请填写！", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.tb_Path_To_Save.Text = "" Then
            MessageBox.Show("保存路径不能为空，请填写！", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.btn_Save_QR.Text = "正在生成....."
        Me.btn_Save_QR.Enabled = False
        ' Every Exit Sub inside this Try still runs the Finally block, so the button is always
        ' re-enabled and relabelled.
        Try
            ' The previous preview was loaded with Image.FromFile, which keeps its file open until
            ' the image is disposed, so it is released first.
            If Me.pb_Generated.Image IsNot Nothing Then Me.pb_Generated.Image.Dispose()
            Me.pb_Generated.Image = Nothing

            '开始
            qrEncoder = New QrEncoder(ErrorCorrectionLevel.H)
            qrCode = New QrCode
            If Not qrEncoder.TryEncode(Me.tb_Qr_Content.Text, qrCode) Then
                MessageBox.Show("生成失败", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' The selected item is always one of the four numeric strings added on load. The image
            ' side is (matrix modules + 4) × size pixels, so a 21-module matrix at size 10 gives
            ' 250 pixels.
            render = New GraphicsRenderer(New FixedModuleSize(CInt(Me.cb_Module_Size.SelectedItem.ToString), QuietZoneModules.Two),
                                          Brushes.Black,
                                          Brushes.White)
            If Not Directory.Exists(Me.tb_Path_To_Save.Text) Then
                Directory.CreateDirectory(Me.tb_Path_To_Save.Text)
            End If

            'file config
            If Me.Count = 0 Then
                QRCodeFileName = Me.tb_Path_To_Save.Text & "\" & Me.tb_File_Name.Text & ".png"
            Else
                QRCodeFileName = Me.tb_Path_To_Save.Text & "\" & Me.tb_File_Name.Text & Me.Count.ToString & ".png"
            End If

            ' Example: Count is 0, the name is qr, and qr.png already exists. Count becomes 1 and
            ' qr1.png is tried; if it is free it is written, and the increment after the loop
            ' leaves Count at 2, so the next click starts at qr2.png.
            RoundCount = 0
            Do
                If Not My.Computer.FileSystem.FileExists(QRCodeFileName) Then
                    CodeStream = New FileStream(QRCodeFileName, FileMode.Create)
                    Using CodeStream
                        render.WriteToStream(qrCode.Matrix, ImageFormat.Png, CodeStream)
                    End Using
                    Exit Do
                End If
                Me.Count = Me.Count + 1
                QRCodeFileName = Me.tb_Path_To_Save.Text & "\" & Me.tb_File_Name.Text & Me.Count.ToString & ".png"
                RoundCount = RoundCount + 1
            Loop While RoundCount <= 1000

            ' Blocks the UI thread for two seconds before the file is checked; the button stays
            ' disabled throughout.
            Threading.Thread.Sleep(2000)

            '完成
            If RoundCount <= 1000 AndAlso My.Computer.FileSystem.FileExists(QRCodeFileName) Then
                MessageBox.Show("已生成", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Me.pb_Generated.Image = Nothing
                ' The size is read through a stream that is closed straight away, so the picture
                ' box can be sized to the image before the file is loaded for display.
                ImgStream = New FileStream(QRCodeFileName, FileMode.Open, FileAccess.Read)
                Using ImgStream
                    Dim Img As Image = Image.FromStream(ImgStream)
                    ImgWidth = Img.Width
                    ImgHeight = Img.Height
                    Img.Dispose()
                End Using
                Me.pb_Generated.Width = ImgWidth
                Me.pb_Generated.Height = ImgHeight
                Me.pb_Generated.Image = Image.FromFile(QRCodeFileName)
                ' Centres the picture in the panel: a 400-pixel-wide panel and a 250-pixel image
                ' give an offset of 75.
                Me.pb_Generated.Location = New Point(CInt((Me.pnl_Preview.Width - Me.pb_Generated.Width) / 2),
                                                  CInt((Me.pnl_Preview.Height - Me.pb_Generated.Height) / 2))
            Else
                MessageBox.Show("生成失败", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' Runs whether or not the file was written, but not when encoding fails, because that
            ' path leaves through Exit Sub.
            Me.Count = Me.Count + 1
        Finally
            Me.btn_Save_QR.Text = "生成"
            Me.btn_Save_QR.Enabled = True
        End Try
    End Sub

End Class
