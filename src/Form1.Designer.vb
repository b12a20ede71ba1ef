<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits MetroFramework.Forms.MetroForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.tb_Logo_Path = New System.Windows.Forms.TextBox()
        Me.tb_Path_To_Save = New System.Windows.Forms.TextBox()
        Me.pb_Generated = New System.Windows.Forms.PictureBox()
        Me.gb_General = New System.Windows.Forms.GroupBox()
        Me.pnl_Preview = New System.Windows.Forms.Panel()
        Me.tb_Read_Log = New System.Windows.Forms.TextBox()
        Me.tb_Qr_Content = New System.Windows.Forms.TextBox()
        Me.lb_Logo_Border_Size = New System.Windows.Forms.Label()
        Me.btn_Open_Folder = New System.Windows.Forms.Button()
        Me.btn_Choose_Logo = New System.Windows.Forms.Button()
        Me.btn_Choose_Folder = New System.Windows.Forms.Button()
        Me.btn_Read_Img = New System.Windows.Forms.Button()
        Me.lb_Item_Name = New System.Windows.Forms.Label()
        Me.tb_Module_Size = New System.Windows.Forms.TextBox()
        Me.lb_Qr_Module_Size = New System.Windows.Forms.Label()
        Me.cb_Module_Size = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ml_Help = New MetroFramework.Controls.MetroLink()
        Me.btn_Save_QR = New System.Windows.Forms.Button()
        Me.btn_Gen_QR = New System.Windows.Forms.Button()
        Me.lb_File_Name = New System.Windows.Forms.Label()
        Me.tb_File_Name = New System.Windows.Forms.TextBox()
        CType(Me.pb_Generated, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_General.SuspendLayout()
        Me.pnl_Preview.SuspendLayout()
        Me.SuspendLayout()
        '
        'tb_Logo_Path
        '
        Me.tb_Logo_Path.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tb_Logo_Path.Location = New System.Drawing.Point(251, 66)
        Me.tb_Logo_Path.Name = "tb_Logo_Path"
        Me.tb_Logo_Path.Size = New System.Drawing.Size(90, 23)
        Me.tb_Logo_Path.TabIndex = 1
        '
        'tb_Path_To_Save
        '
        Me.tb_Path_To_Save.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tb_Path_To_Save.Location = New System.Drawing.Point(158, 103)
        Me.tb_Path_To_Save.Name = "tb_Path_To_Save"
        Me.tb_Path_To_Save.Size = New System.Drawing.Size(461, 23)
        Me.tb_Path_To_Save.TabIndex = 2
        '
        'pb_Generated
        '
        Me.pb_Generated.Location = New System.Drawing.Point(3, 3)
        Me.pb_Generated.Name = "pb_Generated"
        Me.pb_Generated.Size = New System.Drawing.Size(674, 304)
        Me.pb_Generated.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb_Generated.TabIndex = 3
        Me.pb_Generated.TabStop = False
        '
        'gb_General
        '
        Me.gb_General.Controls.Add(Me.pnl_Preview)
        Me.gb_General.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.gb_General.Location = New System.Drawing.Point(23, 169)
        Me.gb_General.Name = "gb_General"
        Me.gb_General.Size = New System.Drawing.Size(686, 332)
        Me.gb_General.TabIndex = 5
        Me.gb_General.TabStop = False
        Me.gb_General.Text = "常规二维码"
        '
        'pnl_Preview
        '
        Me.pnl_Preview.AutoScroll = True
        Me.pnl_Preview.Controls.Add(Me.tb_Read_Log)
        Me.pnl_Preview.Controls.Add(Me.pb_Generated)
        Me.pnl_Preview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Preview.Location = New System.Drawing.Point(3, 19)
        Me.pnl_Preview.Name = "pnl_Preview"
        Me.pnl_Preview.Size = New System.Drawing.Size(680, 310)
        Me.pnl_Preview.TabIndex = 11
        '
        'tb_Read_Log
        '
        Me.tb_Read_Log.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Read_Log.Location = New System.Drawing.Point(3, 3)
        Me.tb_Read_Log.Multiline = True
        Me.tb_Read_Log.Name = "tb_Read_Log"
        Me.tb_Read_Log.Size = New System.Drawing.Size(674, 304)
        Me.tb_Read_Log.TabIndex = 15
        '
        'tb_Qr_Content
        '
        Me.tb_Qr_Content.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tb_Qr_Content.Location = New System.Drawing.Point(158, 138)
        Me.tb_Qr_Content.Name = "tb_Qr_Content"
        Me.tb_Qr_Content.Size = New System.Drawing.Size(422, 23)
        Me.tb_Qr_Content.TabIndex = 8
        '
        'lb_Logo_Border_Size
        '
        Me.lb_Logo_Border_Size.AutoSize = True
        Me.lb_Logo_Border_Size.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lb_Logo_Border_Size.Location = New System.Drawing.Point(203, 69)
        Me.lb_Logo_Border_Size.Name = "lb_Logo_Border_Size"
        Me.lb_Logo_Border_Size.Size = New System.Drawing.Size(56, 17)
        Me.lb_Logo_Border_Size.TabIndex = 11
        Me.lb_Logo_Border_Size.Text = "边距:  "
        '
        'btn_Open_Folder
        '
        Me.btn_Open_Folder.AutoSize = True
        Me.btn_Open_Folder.BackColor = System.Drawing.Color.White
        Me.btn_Open_Folder.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btn_Open_Folder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Open_Folder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Open_Folder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Open_Folder.Font = New System.Drawing.Font("Microsoft YaHei", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_Open_Folder.ForeColor = System.Drawing.Color.Black
        Me.btn_Open_Folder.Location = New System.Drawing.Point(567, 63)
        Me.btn_Open_Folder.Name = "btn_Open_Folder"
        Me.btn_Open_Folder.Size = New System.Drawing.Size(142, 30)
        Me.btn_Open_Folder.TabIndex = 12
        Me.btn_Open_Folder.Text = "打开文件夹"
        Me.btn_Open_Folder.UseVisualStyleBackColor = False
        '
        'btn_Choose_Logo
        '
        Me.btn_Choose_Logo.AutoSize = True
        Me.btn_Choose_Logo.BackColor = System.Drawing.Color.White
        Me.btn_Choose_Logo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btn_Choose_Logo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Choose_Logo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Choose_Logo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Choose_Logo.Font = New System.Drawing.Font("Microsoft YaHei", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_Choose_Logo.ForeColor = System.Drawing.Color.Black
        Me.btn_Choose_Logo.Location = New System.Drawing.Point(465, 63)
        Me.btn_Choose_Logo.Name = "btn_Choose_Logo"
        Me.btn_Choose_Logo.Size = New System.Drawing.Size(99, 30)
        Me.btn_Choose_Logo.TabIndex = 12
        Me.btn_Choose_Logo.Text = "选择Logo"
        Me.btn_Choose_Logo.UseVisualStyleBackColor = False
        '
        'btn_Choose_Folder
        '
        Me.btn_Choose_Folder.AutoSize = True
        Me.btn_Choose_Folder.BackColor = System.Drawing.Color.White
        Me.btn_Choose_Folder.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btn_Choose_Folder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Choose_Folder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Choose_Folder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Choose_Folder.Font = New System.Drawing.Font("Microsoft YaHei", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_Choose_Folder.ForeColor = System.Drawing.Color.Black
        Me.btn_Choose_Folder.Location = New System.Drawing.Point(20, 98)
        Me.btn_Choose_Folder.Name = "btn_Choose_Folder"
        Me.btn_Choose_Folder.Size = New System.Drawing.Size(132, 30)
        Me.btn_Choose_Folder.TabIndex = 12
        Me.btn_Choose_Folder.Text = "选择文件夹"
        Me.btn_Choose_Folder.UseVisualStyleBackColor = False
        '
        'btn_Read_Img
        '
        Me.btn_Read_Img.AutoSize = True
        Me.btn_Read_Img.BackColor = System.Drawing.Color.White
        Me.btn_Read_Img.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btn_Read_Img.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Read_Img.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Read_Img.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Read_Img.Font = New System.Drawing.Font("Microsoft YaHei", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_Read_Img.ForeColor = System.Drawing.Color.Black
        Me.btn_Read_Img.Location = New System.Drawing.Point(20, 133)
        Me.btn_Read_Img.Name = "btn_Read_Img"
        Me.btn_Read_Img.Size = New System.Drawing.Size(132, 30)
        Me.btn_Read_Img.TabIndex = 12
        Me.btn_Read_Img.Text = "解析二维码"
        Me.btn_Read_Img.UseVisualStyleBackColor = False
        '
        'lb_Item_Name
        '
        Me.lb_Item_Name.AutoSize = True
        Me.lb_Item_Name.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lb_Item_Name.Location = New System.Drawing.Point(21, 69)
        Me.lb_Item_Name.Name = "lb_Item_Name"
        Me.lb_Item_Name.Size = New System.Drawing.Size(68, 17)
        Me.lb_Item_Name.TabIndex = 11
        Me.lb_Item_Name.Text = "联系人"
        '
        'cb_Module_Size
        '
        Me.cb_Module_Size.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cb_Module_Size.Location = New System.Drawing.Point(79, 66)
        Me.cb_Module_Size.Name = "cb_Module_Size"
        Me.cb_Module_Size.Size = New System.Drawing.Size(121, 23)
        Me.cb_Module_Size.TabIndex = 1
        '
        'lb_Qr_Module_Size
        '
        Me.lb_Qr_Module_Size.AutoSize = True
        Me.lb_Qr_Module_Size.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lb_Qr_Module_Size.Location = New System.Drawing.Point(347, 69)
        Me.lb_Qr_Module_Size.Name = "lb_Qr_Module_Size"
        Me.lb_Qr_Module_Size.Size = New System.Drawing.Size(80, 17)
        Me.lb_Qr_Module_Size.TabIndex = 11
        Me.lb_Qr_Module_Size.Text = "模块大小:"
        '
        'tb_Module_Size
        '
        Me.tb_Module_Size.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tb_Module_Size.HideSelection = True
        Me.tb_Module_Size.Location = New System.Drawing.Point(420, 66)
        Me.tb_Module_Size.Name = "tb_Module_Size"
        Me.tb_Module_Size.Size = New System.Drawing.Size(39, 25)
        Me.tb_Module_Size.TabIndex = 13
        Me.tb_Module_Size.Text = "5"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        Me.OpenFileDialog.Filter = "图片文件|*.png;*.jpg;*.bmp"
        Me.OpenFileDialog.Title = "选择图片"
        '
        'ml_Help
        '
        Me.ml_Help.Location = New System.Drawing.Point(623, 34)
        Me.ml_Help.Name = "ml_Help"
        Me.ml_Help.Size = New System.Drawing.Size(86, 23)
        Me.ml_Help.TabIndex = 14
        Me.ml_Help.Text = "新手帮助"
        Me.ml_Help.UseSelectable = True
        '
        'btn_Save_QR
        '
        Me.btn_Save_QR.AutoSize = True
        Me.btn_Save_QR.BackColor = System.Drawing.Color.White
        Me.btn_Save_QR.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btn_Save_QR.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Save_QR.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Save_QR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Save_QR.Font = New System.Drawing.Font("Microsoft YaHei", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_Save_QR.ForeColor = System.Drawing.Color.Black
        Me.btn_Save_QR.Location = New System.Drawing.Point(623, 98)
        Me.btn_Save_QR.Name = "btn_Save_QR"
        Me.btn_Save_QR.Size = New System.Drawing.Size(86, 30)
        Me.btn_Save_QR.TabIndex = 12
        Me.btn_Save_QR.Text = "生成文件"
        Me.btn_Save_QR.UseVisualStyleBackColor = False
        '
        'btn_Gen_QR
        '
        Me.btn_Gen_QR.AutoSize = True
        Me.btn_Gen_QR.BackColor = System.Drawing.Color.White
        Me.btn_Gen_QR.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btn_Gen_QR.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Gen_QR.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Gen_QR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Gen_QR.Font = New System.Drawing.Font("Microsoft YaHei", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn_Gen_QR.ForeColor = System.Drawing.Color.Black
        Me.btn_Gen_QR.Location = New System.Drawing.Point(586, 133)
        Me.btn_Gen_QR.Name = "btn_Gen_QR"
        Me.btn_Gen_QR.Size = New System.Drawing.Size(123, 30)
        Me.btn_Gen_QR.TabIndex = 12
        Me.btn_Gen_QR.Text = "生成二维码"
        Me.btn_Gen_QR.UseVisualStyleBackColor = False
        '
        'lb_File_Name
        '
        Me.lb_File_Name.AutoSize = True
        Me.lb_File_Name.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lb_File_Name.Location = New System.Drawing.Point(21, 37)
        Me.lb_File_Name.Name = "lb_File_Name"
        Me.lb_File_Name.Size = New System.Drawing.Size(56, 17)
        Me.lb_File_Name.TabIndex = 11
        Me.lb_File_Name.Text = "文件名:"
        '
        'tb_File_Name
        '
        Me.tb_File_Name.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.tb_File_Name.Location = New System.Drawing.Point(79, 34)
        Me.tb_File_Name.Name = "tb_File_Name"
        Me.tb_File_Name.Size = New System.Drawing.Size(380, 23)
        Me.tb_File_Name.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 524)
        Me.Controls.Add(Me.lb_File_Name)
        Me.Controls.Add(Me.tb_File_Name)
        Me.Controls.Add(Me.ml_Help)
        Me.Controls.Add(Me.tb_Module_Size)
        Me.Controls.Add(Me.btn_Read_Img)
        Me.Controls.Add(Me.btn_Gen_QR)
        Me.Controls.Add(Me.btn_Save_QR)
        Me.Controls.Add(Me.btn_Choose_Folder)
        Me.Controls.Add(Me.btn_Choose_Logo)
        Me.Controls.Add(Me.btn_Open_Folder)
        Me.Controls.Add(Me.cb_Module_Size)
        Me.Controls.Add(Me.lb_Item_Name)
        Me.Controls.Add(Me.tb_Logo_Path)
        Me.Controls.Add(Me.lb_Qr_Module_Size)
        Me.Controls.Add(Me.lb_Logo_Border_Size)
        Me.Controls.Add(Me.tb_Qr_Content)
        Me.Controls.Add(Me.gb_General)
        Me.Controls.Add(Me.tb_Path_To_Save)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(729, 524)
        Me.MinimumSize = New System.Drawing.Size(729, 524)
        Me.Name = "Form1"
        Me.Text = "二维码生成器"
        CType(Me.pb_Generated, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_General.ResumeLayout(False)
        Me.pnl_Preview.ResumeLayout(False)
        Me.pnl_Preview.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb_Logo_Path As System.Windows.Forms.TextBox
    Friend WithEvents tb_Path_To_Save As System.Windows.Forms.TextBox
    Friend WithEvents pb_Generated As System.Windows.Forms.PictureBox
    Friend WithEvents gb_General As System.Windows.Forms.GroupBox
    Friend WithEvents pnl_Preview As System.Windows.Forms.Panel
    Friend WithEvents tb_Read_Log As System.Windows.Forms.TextBox
    Friend WithEvents tb_Qr_Content As System.Windows.Forms.TextBox
    Friend WithEvents lb_Logo_Border_Size As System.Windows.Forms.Label
    Friend WithEvents btn_Open_Folder As System.Windows.Forms.Button
    Friend WithEvents btn_Choose_Logo As System.Windows.Forms.Button
    Friend WithEvents btn_Choose_Folder As System.Windows.Forms.Button
    Friend WithEvents btn_Read_Img As System.Windows.Forms.Button
    Friend WithEvents lb_Item_Name As System.Windows.Forms.Label
    Friend WithEvents tb_Module_Size As System.Windows.Forms.TextBox
    Friend WithEvents lb_Qr_Module_Size As System.Windows.Forms.Label
    Friend WithEvents cb_Module_Size As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ml_Help As MetroFramework.Controls.MetroLink
    Friend WithEvents btn_Save_QR As System.Windows.Forms.Button
    Friend WithEvents btn_Gen_QR As System.Windows.Forms.Button
    Friend WithEvents lb_File_Name As System.Windows.Forms.Label
    Friend WithEvents tb_File_Name As System.Windows.Forms.TextBox
End Class
