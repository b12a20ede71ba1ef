Imports 二维码生成器

Public Class StartTests
    <Fact>
    Public Sub StartShowsForm1AsMainForm()
        Dim title As String = Nothing
        ' Run blocks until the main form closes. A timer polling every 200 ms therefore records
        ' the title of the first visible Form1 and closes that form so Run can return.
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    Dim main As Form1 = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
                    If main IsNot Nothing AndAlso main.Visible Then
                        title = main.Text
                        main.Close()
                    End If
                End Sub
            timer.Start()
            Global.二维码生成器.My.MyProject.Application.Run(New String() {})
        End Using
        Assert.Equal("二维码生成器", title)
    End Sub
End Class
