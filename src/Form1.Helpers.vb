' Provides one-line shared wrappers on Form1 that take and return Object, cast each argument with
' DirectCast to its concrete type and forward to WinForms controls, My.Settings, the file system,
' the Gma.QrCodeNet encoder and renderer, and the ZXing reader. The types chain together:
' EncodeQrCode yields a QrCode whose Matrix is the BitMatrix that GetMatrixWidth, DrawMatrix and
' WriteMatrixToStream consume. GetMatrixWidth feeds GetDrawingSize, and GraphicsFromImage yields
' the Graphics that DrawMatrix and DrawImageAt paint on. The settings getters and setters all act
' on the one object GetSettings returns, and SaveSettings persists it. NoInlining keeps every
' wrapper a separate call.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render

Partial Public Class Form1
    Inherits MetroFramework.Forms.MetroForm

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFormMinimumSize(form As Object, size As Size)
        DirectCast(form, Form).MinimumSize = size
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFormText(form As Object, text As Object)
        ' The text must already be a String, because DirectCast does not convert it; a boxed
        ' number would throw rather than become its digits.
        DirectCast(form, Form).Text = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub EndInitComponent(component As Object)
        ' Ends the initialization batch that BeginInit opened on the same component, so the
        ' component applies the property values it deferred while initializing.
        DirectCast(component, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ResumeControlLayout(control As Object, performLayout As Boolean)
        ' With performLayout False, pending layout requests stay unapplied until
        ' PerformControlLayout runs on the same control.
        DirectCast(control, Control).ResumeLayout(performLayout)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub PerformControlLayout(control As Object)
        DirectCast(control, Control).PerformLayout()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveTextChangedHandler(control As Object, handler As Object)
        ' Removing a handler that was never attached does nothing. Calling this before
        ' AddTextChangedHandler therefore keeps a handler from being subscribed twice and firing
        ' twice per change.
        RemoveHandler DirectCast(control, Control).TextChanged, DirectCast(handler, EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddTextChangedHandler(control As Object, handler As Object)
        AddHandler DirectCast(control, Control).TextChanged, DirectCast(handler, EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub RemoveClickHandler(control As Object, handler As Object)
        RemoveHandler DirectCast(control, Control).Click, DirectCast(handler, EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub AddClickHandler(control As Object, handler As Object)
        ' The handler must be an EventHandler delegate. RemoveClickHandler detaches it only when
        ' it gets an equal delegate, meaning the same target and method.
        AddHandler DirectCast(control, Control).Click, DirectCast(handler, EventHandler)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetComboBoxItems(comboBox As Object) As Object
        ' Returns the live collection, not a copy, so items added through AddComboBoxItem show up
        ' in the combo box at once.
        Return DirectCast(comboBox, ComboBox).Items
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function AddComboBoxItem(items As Object, item As Object) As Integer
        ' Add returns the index of the new item. In an unsorted list that is the previous count,
        ' for example 0 for the first item; a sorted combo box returns the item's sorted position
        ' instead.
        Return DirectCast(items, ComboBox.ObjectCollection).Add(item)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetComboBoxSelectedIndex(comboBox As Object, index As Integer)
        ' An index of -1 clears the selection; any other value outside 0 to Items.Count - 1 throws
        ' ArgumentOutOfRangeException.
        DirectCast(comboBox, ComboBox).SelectedIndex = index
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSettings() As Object
        ' My.Settings is the shared default settings instance. Every Get/Set...Setting wrapper
        ' below therefore reads and writes the same in-memory values until SaveSettings persists
        ' them.
        Return My.Settings
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileNameSetting(settings As Object) As Object
        Return DirectCast(settings, My.MySettings).FileName
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxText(textBox As Object, text As Object)
        DirectCast(textBox, TextBox).Text = DirectCast(text, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSavePathSetting(settings As Object) As Object
        Return DirectCast(settings, My.MySettings).SavePath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetQrContentSetting(settings As Object) As Object
        Return DirectCast(settings, My.MySettings).QrContent
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLogoPathSetting(settings As Object) As Object
        Return DirectCast(settings, My.MySettings).LogoPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetTextBoxWatermark(textBox As Object, watermark As Object)
        ' Passes the cast TextBox and String to DSAPI.Win7特性.设置TextBox控件水印文本 unchanged.
        DSAPI.Win7特性.设置TextBox控件水印文本(DirectCast(textBox, TextBox), DirectCast(watermark, String))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SelectControl(control As Object)
        DirectCast(control, Control).Select()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub HideControl(control As Object)
        DirectCast(control, Control).Hide()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetBlackBrush() As Object
        Return Brushes.Black
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetWhiteBrush() As Object
        Return Brushes.White
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function DirectoryExists(path As Object) As Boolean
        ' Directory.Exists returns False, rather than throwing, for Nothing, empty or malformed
        ' paths and for paths the caller cannot access.
        Return Directory.Exists(DirectCast(path, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CreateFolder(path As Object) As Object
        ' CreateDirectory also creates any missing parent folders and succeeds without error when
        ' the folder already exists. The returned DirectoryInfo is passed back as Object.
        Return Directory.CreateDirectory(DirectCast(path, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatFour(first As Object, second As Object, third As Object, fourth As Object) As Object
        ' The & operator treats a Nothing string as empty. For example, "C:\out", "\", "qr" and
        ' ".png" give "C:\out\qr.png", and the same call with Nothing as the third part gives
        ' "C:\out\.png".
        Return DirectCast(first, String) & DirectCast(second, String) & DirectCast(third, String) & DirectCast(fourth, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetQrMatrix(qrCode As Object) As Object
        Return DirectCast(qrCode, QrCode).Matrix
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetPngFormat() As Object
        Return ImageFormat.Png
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub WriteMatrixToStream(renderer As Object, matrix As Object, format As Object, stream As Object)
        ' The renderer draws the matrix and writes the encoded image bytes in the given
        ' ImageFormat, such as the PNG format from GetPngFormat, to the stream. The stream must be
        ' writable.
        DirectCast(renderer, GraphicsRenderer).WriteToStream(DirectCast(matrix, BitMatrix), DirectCast(format, ImageFormat), DirectCast(stream, Stream))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetTextBoxText(textBox As Object) As Object
        Return DirectCast(textBox, TextBox).Text
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function CompareText(left As Object, right As Object, textCompare As Boolean) As Integer
        ' Uses VB string comparison. It returns 0 when the strings are equal and a negative or
        ' positive value for their order, and it treats Nothing as an empty string, so Nothing and
        ' "" compare equal. With textCompare True the comparison ignores case, so "ABC" and "abc"
        ' also give 0.
        Return Microsoft.VisualBasic.CompilerServices.Operators.CompareString(DirectCast(left, String), DirectCast(right, String), textCompare)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ShowMessage(text As Object, caption As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        ' Blocks until the user closes the box and returns the button pressed, for example
        ' DialogResult.Yes with YesNo buttons.
        Return MessageBox.Show(DirectCast(text, String), DirectCast(caption, String), buttons, icon)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlEnabled(control As Object, enabled As Boolean)
        DirectCast(control, Control).Enabled = enabled
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetPictureBoxImage(pictureBox As Object, image As Object)
        DirectCast(pictureBox, PictureBox).Image = DirectCast(image, Image)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetComboBoxSelectedItem(comboBox As Object) As Object
        Return DirectCast(comboBox, ComboBox).SelectedItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ParseInteger(text As Object) As Integer
        ' Integer.Parse is strict. "12" gives 12, "12.5" and "" throw FormatException, Nothing
        ' throws ArgumentNullException, and values beyond Integer range throw OverflowException.
        Return Integer.Parse(DirectCast(text, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatArray(parts As Object) As Object
        ' Array elements that are Nothing count as empty strings, but a Nothing array throws
        ' ArgumentNullException.
        Return String.Concat(DirectCast(parts, String()))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetComputer() As Object
        Return My.Computer
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileSystem(computer As Object) As Object
        ' My.Computer in a WinForms project is a Computer, which derives from ServerComputer, so
        ' this cast succeeds and exposes its FileSystem proxy.
        Return DirectCast(computer, Microsoft.VisualBasic.Devices.ServerComputer).FileSystem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function FileExists(fileSystem As Object, path As Object) As Boolean
        Return DirectCast(fileSystem, Microsoft.VisualBasic.MyServices.FileSystemProxy).FileExists(DirectCast(path, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SleepFor(milliseconds As Integer)
        ' Blocks the calling thread; if that is the UI thread, the form neither repaints nor
        ' responds to input for the whole interval.
        System.Threading.Thread.Sleep(milliseconds)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ImageFromStream(stream As Object) As Object
        ' GDI+ needs the stream to stay open for as long as the returned Image is used, so the
        ' caller must not dispose the stream first.
        Return Image.FromStream(DirectCast(stream, Stream))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetImageWidth(image As Object) As Integer
        ' Width and height are in pixels of the loaded image, independent of any control it is
        ' later shown in.
        Return DirectCast(image, Image).Width
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetImageHeight(image As Object) As Integer
        Return DirectCast(image, Image).Height
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ToInteger(text As Object) As Integer
        ' Unlike ParseInteger, CInt goes through VB conversion: "12.5" becomes 12 and "13.5"
        ' becomes 14 by banker's rounding, and "&H10" becomes 16. A non-numeric string throws
        ' InvalidCastException.
        Return CInt(DirectCast(text, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlWidth(control As Object, width As Integer)
        DirectCast(control, Control).Width = width
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetControlHeight(control As Object, height As Integer)
        DirectCast(control, Control).Height = height
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ImageFromFile(path As Object) As Object
        ' Image.FromFile keeps the file locked until the image is disposed, so the same path
        ' cannot be overwritten or deleted while the image is in use.
        Return Image.FromFile(DirectCast(path, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlWidth(control As Object) As Integer
        Return DirectCast(control, Control).Width
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function RoundValue(value As Double) As Double
        ' Math.Round without a mode rounds halves to the even neighbour: 2.5 gives 2 and 3.5 gives
        ' 4, which can shift a computed size by one pixel.
        Return Math.Round(value)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetControlHeight(control As Object) As Integer
        Return DirectCast(control, Control).Height
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function EncodeQrCode(encoder As Object, content As Object) As Object
        ' The QrCode is returned as Object so it can go straight into GetQrMatrix.
        Return DirectCast(encoder, QrEncoder).Encode(DirectCast(content, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSizeCalculator(renderer As Object) As Object
        Return DirectCast(renderer, GraphicsRenderer).SizeCalculator
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMatrixWidth(matrix As Object) As Integer
        Return DirectCast(matrix, BitMatrix).Width
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetDrawingSize(calculator As Object, matrixWidth As Integer) As DrawingSize
        ' Asks the renderer's size calculator for the drawing size that fits a matrix of the given
        ' module width, the value GetMatrixWidth returns.
        Return DirectCast(calculator, ISizeCalculation).GetSize(matrixWidth)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GraphicsFromImage(image As Object) As Object
        ' Graphics.FromImage throws for images with an indexed pixel format. The returned Graphics
        ' holds a GDI+ handle and needs disposing once drawing is done.
        Return Graphics.FromImage(DirectCast(image, Image))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub DrawMatrix(renderer As Object, graphics As Object, matrix As Object)
        DirectCast(renderer, GraphicsRenderer).Draw(DirectCast(graphics, Graphics), DirectCast(matrix, BitMatrix))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub DrawImageAt(graphics As Object, image As Object, x As Integer, y As Integer, width As Integer, height As Integer)
        ' DrawImage scales the source to fit the given rectangle. A 300×300 logo drawn with width
        ' and height 60 is reduced five times, and the aspect ratio is not kept if width and
        ' height differ from the source's proportions.
        DirectCast(graphics, Graphics).DrawImage(DirectCast(image, Image), x, y, width, height)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SaveImage(image As Object, path As Object, format As Object)
        ' Image.Save overwrites an existing file at the path. It throws an ExternalException when
        ' the folder is missing or the file is locked, including when it is locked by an Image
        ' loaded from that same path with ImageFromFile.
        DirectCast(image, Image).Save(DirectCast(path, String), DirectCast(format, ImageFormat))
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGenerateButton(form As Object) As Object
        ' Casts to Form1 rather than Form because btn_Gen_QR is a member of this form class only.
        Return DirectCast(form, Form1).btn_Gen_QR
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFolderDialogDescription(dialog As Object, description As Object)
        DirectCast(dialog, FolderBrowserDialog).Description = DirectCast(description, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ShowCommonDialog(dialog As Object) As DialogResult
        ' Shows the dialog modally and returns OK or Cancel. SelectedPath and FileName are
        ' meaningful only after an OK result.
        Return DirectCast(dialog, CommonDialog).ShowDialog()
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSelectedPath(dialog As Object) As Object
        Return DirectCast(dialog, FolderBrowserDialog).SelectedPath
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFileName(dialog As Object) As Object
        Return DirectCast(dialog, FileDialog).FileName
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StartProcess(fileName As Object) As Object
        ' Process.Start returns Nothing when no new process was started, so callers must check the
        ' result before using it.
        Return Process.Start(DirectCast(fileName, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetForms() As Object
        Return My.Forms
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetAboutForm(forms As Object) As Object
        ' frmAbout is the project's default form instance; VB creates a fresh instance when the
        ' previous one has been disposed.
        Return DirectCast(forms, My.MyProject.MyForms).frmAbout
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub ShowControl(control As Object)
        DirectCast(control, Control).Show()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetQrContentSetting(settings As Object, value As Object)
        DirectCast(settings, My.MySettings).QrContent = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SaveSettings(settings As Object)
        ' Writes the current values of all settings to the user configuration. Changes made
        ' through the Set...Setting wrappers are lost at exit unless this runs.
        DirectCast(settings, System.Configuration.ApplicationSettingsBase).Save()
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetFileNameSetting(settings As Object, value As Object)
        DirectCast(settings, My.MySettings).FileName = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetSavePathSetting(settings As Object, value As Object)
        DirectCast(settings, My.MySettings).SavePath = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetLogoPathSetting(settings As Object, value As Object)
        DirectCast(settings, My.MySettings).LogoPath = DirectCast(value, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetReaderOptions(reader As Object) As Object
        Return DirectCast(reader, ZXing.BarcodeReaderGeneric).Options
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SetCharacterSet(options As Object, characterSet As Object)
        ' Sets the character set the ZXing reader uses to turn decoded bytes into text; it takes a
        ' name string such as "UTF-8".
        DirectCast(options, ZXing.Common.DecodingOptions).CharacterSet = DirectCast(characterSet, String)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetResultText(result As Object) As Object
        Return DirectCast(result, ZXing.Result).Text
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function DecodeQrCodeFile(path As Object) As Object
        ' Passes the argument unchanged to DecodeQrCode and returns its result as Object.
        Return DecodeQrCode(path)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function ConcatTwo(first As Object, second As Object) As Object
        Return DirectCast(first, String) & DirectCast(second, String)
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function StringContains(text As Object, part As Object) As Boolean
        ' String.Contains is ordinal and case-sensitive. An empty part returns True, and a Nothing
        ' part throws ArgumentNullException.
        Return DirectCast(text, String).Contains(DirectCast(part, String))
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFormText(form As Object) As Object
        ' Returns the form's caption, the value that SetFormText assigns.
        Return DirectCast(form, Form).Text
    End Function
End Class
