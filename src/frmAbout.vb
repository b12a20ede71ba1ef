''' <summary>
''' 关于：程序的名称和版本
''' </summary>
Public Class frmAbout
    Inherits MetroFramework.Forms.MetroForm

    Friend WithEvents lb_About As System.Windows.Forms.Label

    Public Sub New()
        Me.lb_About = New System.Windows.Forms.Label()
        Me.lb_About.AutoSize = True
        Me.lb_About.Font = New System.Drawing.Font("Microsoft YaHei", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lb_About.Location = New System.Drawing.Point(23, 40)
        Me.lb_About.Name = "lb_About"
        ' The label text is the assembly title and version joined by one space.
        ' HelpShowsTheAboutFormWithTitleAndVersion compares against exactly that string, so
        ' changing the separator breaks that test.
        Me.lb_About.Text = My.Application.Info.Title & " " & My.Application.Info.Version.ToString()
        ' The label sits at (23, 40) inside a 300 by 120 client area, and the maximize button is
        ' removed.
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.lb_About)
        Me.MaximizeBox = False
        Me.Name = "frmAbout"
        Me.Text = "关于"
    End Sub
End Class
