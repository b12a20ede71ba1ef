' Stand-in for QrCode.Net (Gma.QrCodeNet.Encoding), which is not to be had here: only the members that src/ calls.
' Encoding is handed on to ZXing.Net's QR encoder; drawing is done here.
Imports System.Collections.Generic
Imports System.Drawing.Imaging
Imports System.IO
Imports ZXing
Imports QrInternal = ZXing.QrCode.Internal

Namespace Gma.QrCodeNet.Encoding
    Public Enum ErrorCorrectionLevel
        L
        M
        Q
        H
    End Enum

    ''' <summary>The modules of a code: True is dark.</summary>
    Public Class BitMatrix
        Private ReadOnly modules As QrInternal.ByteMatrix

        Friend Sub New(modules As QrInternal.ByteMatrix)
            Me.modules = modules
        End Sub

        Public ReadOnly Property Width As Integer
            Get
                Return modules.Width
            End Get
        End Property

        Default Friend ReadOnly Property Item(x As Integer, y As Integer) As Boolean
            Get
                Return modules(x, y) = 1
            End Get
        End Property
    End Class

    Public Class QrCode
        Public Property Matrix As BitMatrix
    End Class

    Public Class QrEncoder
        Private ReadOnly level As ErrorCorrectionLevel

        Public Sub New(level As ErrorCorrectionLevel)
            Me.level = level
        End Sub

        ''' <summary>Encodes the content as UTF-8 text; throws when it does not fit in a code.</summary>
        Public Function Encode(content As String) As QrCode
            Dim levels() As QrInternal.ErrorCorrectionLevel = {QrInternal.ErrorCorrectionLevel.L, QrInternal.ErrorCorrectionLevel.M,
                                                               QrInternal.ErrorCorrectionLevel.Q, QrInternal.ErrorCorrectionLevel.H}
            Dim hints As New Dictionary(Of EncodeHintType, Object) From {{EncodeHintType.CHARACTER_SET, "UTF-8"}}
            Return New QrCode With {.Matrix = New BitMatrix(QrInternal.Encoder.encode(content, levels(level), hints).Matrix)}
        End Function

        ''' <summary>Encodes into qrCode; False when the content cannot be encoded.</summary>
        Public Function TryEncode(content As String, ByRef qrCode As QrCode) As Boolean
            Try
                qrCode = Encode(content)
                Return True
            Catch ex As Exception When TypeOf ex Is WriterException OrElse TypeOf ex Is ArgumentException
                Return False
            End Try
        End Function
    End Class
End Namespace

Namespace Gma.QrCodeNet.Encoding.Windows.Render
    Public Enum QuietZoneModules
        Zero = 0
        Two = 2
        Four = 4
    End Enum

    Public Structure DrawingSize
        Public Property CodeWidth As Integer
        Friend Property ModuleSize As Integer
        Friend Property QuietZone As Integer
    End Structure

    Public Interface ISizeCalculation
        Function GetSize(matrixWidth As Integer) As DrawingSize
    End Interface

    ''' <summary>Every module is the same number of pixels, with a quiet zone of light modules round the code.</summary>
    Public Class FixedModuleSize
        Implements ISizeCalculation

        Private ReadOnly modulePixels As Integer
        Private ReadOnly quietZone As QuietZoneModules

        Public Sub New(modulePixels As Integer, quietZone As QuietZoneModules)
            Me.modulePixels = modulePixels
            Me.quietZone = quietZone
        End Sub

        Public Function GetSize(matrixWidth As Integer) As DrawingSize Implements ISizeCalculation.GetSize
            Return New DrawingSize With {.CodeWidth = (matrixWidth + 2 * quietZone) * modulePixels,
                                         .ModuleSize = modulePixels, .QuietZone = quietZone}
        End Function
    End Class

    Public Class GraphicsRenderer
        Private ReadOnly darkBrush As Brush
        Private ReadOnly lightBrush As Brush

        Public Sub New(sizeCalculator As ISizeCalculation, darkBrush As Brush, lightBrush As Brush)
            Me.SizeCalculator = sizeCalculator
            Me.darkBrush = darkBrush
            Me.lightBrush = lightBrush
        End Sub

        Public ReadOnly Property SizeCalculator As ISizeCalculation

        ''' <summary>Paints the light square of the whole code, then each dark module inside the quiet zone.</summary>
        Public Sub Draw(g As Graphics, matrix As BitMatrix)
            Dim size As DrawingSize = SizeCalculator.GetSize(matrix.Width)
            g.FillRectangle(lightBrush, 0, 0, size.CodeWidth, size.CodeWidth)
            For y As Integer = 0 To matrix.Width - 1
                For x As Integer = 0 To matrix.Width - 1
                    If matrix(x, y) Then
                        g.FillRectangle(darkBrush, (size.QuietZone + x) * size.ModuleSize,
                                        (size.QuietZone + y) * size.ModuleSize, size.ModuleSize, size.ModuleSize)
                    End If
                Next
            Next
        End Sub

        Public Sub WriteToStream(matrix As BitMatrix, format As ImageFormat, stream As Stream)
            Dim size As DrawingSize = SizeCalculator.GetSize(matrix.Width)
            Using image As New Bitmap(size.CodeWidth, size.CodeWidth)
                Using g As Graphics = Graphics.FromImage(image)
                    Draw(g, matrix)
                End Using
                image.Save(stream, format)
            End Using
        End Sub
    End Class
End Namespace
