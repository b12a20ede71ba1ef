' Stand-in for DSAPI, which is not to be had here: only the members that src/ calls.
Namespace DSAPI
    Public Class Win7特性
        ''' <summary>Shows the text as a grey watermark in the box while the box is empty.</summary>
        Public Shared Sub 设置TextBox控件水印文本(textBox As TextBox, text As String)
            Dim mark As New Label With {.Text = text, .ForeColor = Color.Gray, .BackColor = textBox.BackColor,
                                        .AutoSize = True, .Location = New Point(1, 1), .Cursor = Cursors.IBeam}
            AddHandler mark.Click, Sub() textBox.Focus()
            AddHandler textBox.TextChanged, Sub() mark.Visible = (textBox.Text = "")
            mark.Visible = (textBox.Text = "")
            textBox.Controls.Add(mark)
        End Sub
    End Class
End Namespace
