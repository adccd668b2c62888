' Stand-in for the Cobainsoft barcode components, which cannot be had on this platform. The
' BarcodeControl draws the code of Data through ZXing.Net for each symbology ZXing.Net writes.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms
Imports ZXing

Namespace Cobainsoft.Windows.Forms

    Public Enum BarcodeType
        C39
        Code39
        Code128
        Code2of5
        DataMatrix
        QRCode
        PDF417
        CodabarMonarch
        EAN8
        IntelligentMail
        ITF14
        Maxicode
        MicroPDF417
        Code93
        AustraliaPost
        AusRedirect
        GS1DataBarTruncated
        CodeOne
        OPC3of9
        Code11
        ITF2of5
        ITFITF16
        ITFITF6
        Matrix2of5
        CMACI2of5
        LOGMARS3of9
        EAN13
        MSIMod10
        OneCode
        RM4SCC
        GS1128
    End Enum

    Public Enum BarcodeTextPosition
        None
        Below
        Above
        Bottom
    End Enum

    Public Enum BarcodeHorizontalAlignment
        Left
    End Enum

    Public Enum BarcodeVerticalAlignment
        Top
    End Enum

    Public Enum BarcodeOrientation
        North
    End Enum

    Public Enum InvalidDataAction
        TreatAsText
    End Enum

    ''' <summary>The barcode as a component: it only keeps its settings.</summary>
    Public Class Barcode
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property AddOnCaption As String
        Public Property AddOnData As String
        Public Property AddOnTextPosition As BarcodeTextPosition
        Public Property BarcodeType As BarcodeType
        Public Property Caption As String
        Public Property Data As String
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property HorizontalAlignment As BarcodeHorizontalAlignment
        Public Property InvalidDataAction As InvalidDataAction
        Public Property LowerTopTextBy As Single
        Public Property Orientation As BarcodeOrientation
        Public Property RaiseBottomTextBy As Single
        Public Property TextPosition As BarcodeTextPosition
        Public Property VerticalAlignment As BarcodeVerticalAlignment
    End Class

    Public Class BarcodeControl
        Inherits Control

        Public Property AddOnCaption As String
        Public Property AddOnData As String
        Public Property BarcodeType As BarcodeType
        Public Property Data As String
        Public Property InvalidDataAction As InvalidDataAction
        Public Property LowerTopTextBy As Single
        Public Property RaiseBottomTextBy As Single
        Public Property ShowCode39StartStop As Boolean
        Public Property StretchText As Boolean
        Public Property TextPosition As BarcodeTextPosition
        ''' <summary>A caption line drawn above the code.</summary>
        Public Property CopyRight As String

        Private Shared Function ZXingFormat(ByVal type As BarcodeType) As BarcodeFormat
            Select Case type
                Case BarcodeType.C39, BarcodeType.Code39, BarcodeType.LOGMARS3of9
                    Return BarcodeFormat.CODE_39
                Case BarcodeType.Code128, BarcodeType.GS1128
                    Return BarcodeFormat.CODE_128
                Case BarcodeType.Code93
                    Return BarcodeFormat.CODE_93
                Case BarcodeType.CodabarMonarch
                    Return BarcodeFormat.CODABAR
                Case BarcodeType.DataMatrix
                    Return BarcodeFormat.DATA_MATRIX
                Case BarcodeType.QRCode
                    Return BarcodeFormat.QR_CODE
                Case BarcodeType.PDF417
                    Return BarcodeFormat.PDF_417
                Case BarcodeType.EAN8
                    Return BarcodeFormat.EAN_8
                Case BarcodeType.EAN13
                    Return BarcodeFormat.EAN_13
                Case BarcodeType.ITF14, BarcodeType.ITF2of5, BarcodeType.ITFITF16, BarcodeType.ITFITF6
                    Return BarcodeFormat.ITF
                Case BarcodeType.MSIMod10
                    Return BarcodeFormat.MSI
                ' Any other type throws NotSupportedException in this stub, so MakeImage produces
                ' no image for it. The Cobainsoft component draws each type its BarcodeType
                ' enumeration lists.
                Case Else
                    Throw New NotSupportedException("条码类型 " & type.ToString() & " 无法生成")
            End Select
        End Function

        ''' <summary>
        ''' Writes the code of Data, in BarcodeType, to the stream in the given image format, at the
        ''' control's size, with the text of Data where TextPosition puts it. The stand-in ignores
        ''' the other arguments.
        ''' </summary>
        Public Sub MakeImage(ByVal format As ImageFormat, ByVal unit As Integer, ByVal quality As Integer, ByVal margins As Boolean, ByVal transparent As Boolean, ByVal palette As Object, ByVal stream As Stream)
            Dim zxFormat As BarcodeFormat = ZXingFormat(BarcodeType)
            Dim text As String = If(Data, "")
            If ShowCode39StartStop AndAlso zxFormat = BarcodeFormat.CODE_39 Then text = "*" & text & "*"
            Dim lineHeight As Integer = Font.Height
            Dim caption As String = If(CopyRight, "").Trim()
            Dim top As Integer = If(caption = "", 0, lineHeight) + If(TextPosition = BarcodeTextPosition.Above, lineHeight, 0)
            Dim bottom As Integer = If(TextPosition = BarcodeTextPosition.Below OrElse TextPosition = BarcodeTextPosition.Bottom, lineHeight, 0)
            Dim writer As New BarcodeWriter()
            writer.Format = zxFormat
            writer.Options.Width = Math.Max(1, Width)
            writer.Options.Height = Math.Max(1, Height - top - bottom)
            writer.Options.PureBarcode = True
            writer.Options.Margin = 0
            writer.Options.GS1Format = BarcodeType = BarcodeType.GS1128
            If zxFormat = BarcodeFormat.QR_CODE Then writer.Options.Hints(EncodeHintType.CHARACTER_SET) = "UTF-8"
            Using bars As Bitmap = writer.Write(If(Data, "")), image As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                Using g As Graphics = Graphics.FromImage(image), brush As New SolidBrush(ForeColor)
                    g.Clear(BackColor)
                    g.DrawImage(bars, 0, top, bars.Width, bars.Height)
                    Dim centred As New StringFormat() With {.Alignment = StringAlignment.Center}
                    If caption <> "" Then g.DrawString(caption, Font, brush, New RectangleF(0, 0, image.Width, lineHeight), centred)
                    If TextPosition = BarcodeTextPosition.Above Then
                        DrawText(g, text, brush, New RectangleF(0, top - lineHeight, image.Width, lineHeight), centred)
                    ElseIf bottom > 0 Then
                        DrawText(g, text, brush, New RectangleF(0, image.Height - lineHeight, image.Width, lineHeight), centred)
                    End If
                End Using
                image.Save(stream, format)
            End Using
        End Sub

        ''' <summary>StretchText spreads the characters evenly over the whole width.</summary>
        Private Sub DrawText(ByVal g As Graphics, ByVal text As String, ByVal brush As Brush, ByVal box As RectangleF, ByVal centred As StringFormat)
            If StretchText AndAlso text.Length > 1 Then
                Dim cell As Single = box.Width / text.Length
                For i As Integer = 0 To text.Length - 1
                    g.DrawString(text.Substring(i, 1), Font, brush, New RectangleF(box.X + i * cell, box.Y, cell, box.Height), centred)
                Next
            Else
                g.DrawString(text, Font, brush, box, centred)
            End If
        End Sub
    End Class

End Namespace
