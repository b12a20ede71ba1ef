Imports 二维码生成器

''' <summary>Output folder, logo picture, open folder, help, and the saved fields.</summary>
Public Class FieldTests
    Inherits WindowTest

    <Fact>
    Public Sub ChosenFolderLandsInThePathBox()
        ' Answering clicks the folder dialog's default button, so the SelectedPath set here is the
        ' path the click must copy into the path box. The temp folder is used because it always
        ' exists.
        Window.FolderBrowserDialog.SelectedPath = IO.Path.GetTempPath()
        Answering(Sub() Window.btn_Choose_Folder.PerformClick())
        Assert.Equal(IO.Path.GetTempPath(), Window.tb_Path_To_Save.Text)
        Assert.Equal("请选择二维码保存的文件夹", Window.FolderBrowserDialog.Description)
    End Sub

    <Fact>
    Public Sub ChosenLogoLandsInTheLogoBoxAfterTheHint()
        Dim logo As String = IO.Path.Combine(Root, "logo.png")
        ' An empty file is enough, because the test checks only the path copied into the box and
        ' never reads the picture.
        IO.File.WriteAllBytes(logo, New Byte() {})
        Window.OpenFileDialog.FileName = logo
        Dim shown = Answering(Sub() Window.btn_Choose_Logo.PerformClick())
        ' Answering records "caption:text" for each modal window. The hint box comes first, then
        ' the file dialog, which has no message text field, so nothing follows its colon.
        Assert.Equal({"提示:请选择放在二维码中间的Logo图片", "选择图片:"}, shown)
        Assert.Equal(logo, Window.tb_Logo_Path.Text)
        Assert.Equal("选择Logo", Window.btn_Choose_Logo.Text)
    End Sub

    <Fact>
    Public Sub OpenFolderWithNoFolderWarns()
        Window.tb_Path_To_Save.Text = ""
        ' With an empty path, the click shows this one warning and opens no other window.
        Assert.Equal({"警告:保存路径不能为空，请先选择文件夹！"}, Answering(Sub() Window.btn_Open_Folder.PerformClick()))
        Assert.Equal("打开文件夹", Window.btn_Open_Folder.Text)
    End Sub

    <Fact>
    Public Sub HelpShowsTheAboutFormWithTitleAndVersion()
        Window.ml_Help.PerformClick()
        ' Single fails if the click opened no about form or more than one.
        Dim about As frmAbout = Application.OpenForms.OfType(Of frmAbout)().Single()
        Assert.True(about.Visible)
        Assert.Equal("二维码生成器 " & GetType(Form1).Assembly.GetName().Version.ToString(), about.lb_About.Text)
        ' OpenForms is shared by the whole process, so the form is closed here to keep a later
        ' Single from finding it.
        about.Close()
    End Sub

    <Fact>
    Public Sub TypedFieldsComeBackAtTheNextStart()
        ' Putting Folder into each value makes the saved values unique to this run, so a match
        ' cannot come from an earlier run's settings.
        Window.tb_Qr_Content.Text = "saved content " & Folder
        Window.tb_File_Name.Text = IO.Path.GetFileName(Root)
        Window.tb_Path_To_Save.Text = Folder
        Window.tb_Logo_Path.Text = Folder & ".png"
        ' The name is cleared after being typed, yet the next start expects the typed name, so
        ' clearing the field must not overwrite the saved value.
        Window.tb_File_Name.Text = ""

        ' A second Form1, shown so that its Load runs, stands in for the next start of the
        ' program.
        Using nextStart As New Form1()
            nextStart.Show()
            Assert.Equal("saved content " & Folder, nextStart.tb_Qr_Content.Text)
            Assert.Equal(IO.Path.GetFileName(Root), nextStart.tb_File_Name.Text)
            Assert.Equal(Folder, nextStart.tb_Path_To_Save.Text)
            Assert.Equal(Folder & ".png", nextStart.tb_Logo_Path.Text)
        End Using
        ' The same four values are read straight from the settings object, in the order file name,
        ' path, logo, content.
        Dim settings As Object = Form1.GetSettings()
        Assert.Equal({IO.Path.GetFileName(Root), Folder, Folder & ".png", "saved content " & Folder},
                     {Form1.GetFileNameSetting(settings), Form1.GetSavePathSetting(settings), Form1.GetLogoPathSetting(settings), Form1.GetQrContentSetting(settings)})
    End Sub
End Class
