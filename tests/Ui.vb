Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Does what a test does to the window the way a person would: each modal window that opens meanwhile (a message
''' box, a question, a file or folder dialog) is answered with its default button, and its caption and text are kept.
''' </summary>
Friend Module Ui
    Friend Function Answering(action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Dim clicking As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If open.Modal AndAlso open.AcceptButton IsNot Nothing AndAlso clicking.Add(open) Then
                            Dim message As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                            shown.Add(open.Text & ":" & If(message Is Nothing, "", CStr(message.GetValue(open))))
                            ' Clicked from the message loop, so that a window the click opens is answered too.
                            open.BeginInvoke(Sub()
                                                 open.AcceptButton.PerformClick()
                                                 clicking.Remove(open)
                                             End Sub)
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return shown
    End Function
End Module

''' <summary>
''' A new Form1 as the program builds it, shown so that its Load runs, and a new folder of the test's own, where the
''' picture dialog opens (Mono's file dialog can hang while it makes thumbnails of a folder full of pictures).
''' </summary>
Public MustInherit Class WindowTest
    Implements IDisposable

    Protected ReadOnly Window As New 二维码生成器.Form1()
    Protected ReadOnly Root As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "qrtests-" & Guid.NewGuid().ToString("n"))).FullName
    ''' <summary>The output folder; the program writes its files beside it, in Root.</summary>
    Protected ReadOnly Folder As String = IO.Path.Combine(Root, "out")

    Protected Sub New()
        Window.Show()
        Window.OpenFileDialog.InitialDirectory = Root
    End Sub

    ''' <summary>The file the program writes for a folder and a name: it joins them with "\".</summary>
    Protected Function Written(name As String) As String
        Return Folder & "\" & name & ".png"
    End Function

    ''' <summary>The text of the QR code in a PNG file; fails when the file is not a PNG.</summary>
    Protected Shared Function ReadPng(path As String) As String
        Dim bytes As Byte() = IO.File.ReadAllBytes(path)
        Assert.Equal(New Byte() {&H89, &H50, &H4E, &H47}, bytes.Take(4).ToArray())
        Using image As New Bitmap(New IO.MemoryStream(bytes))
            Dim reader As New ZXing.BarcodeReader()
            reader.Options.CharacterSet = "UTF-8"
            Return reader.Decode(image)?.Text
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
        IO.Directory.Delete(Root, True)
    End Sub
End Class
