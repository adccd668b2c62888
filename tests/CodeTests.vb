Imports Xunit
Imports ZXing

Public Class CodeTests
    ''' <summary>
    ''' TryHarder lets ZXing spend more effort finding the code. Decoding runs on a new Bitmap of
    ''' the image. When nothing is found the Result is Nothing, so a caller reading r.Text fails
    ''' with NullReferenceException rather than an assertion.
    ''' </summary>
    Private Shared Function Decode(ByVal img As Image) As Result
        Dim reader As New BarcodeReader()
        reader.Options.TryHarder = True
        Return reader.Decode(New Bitmap(img))
    End Function

    ''' <summary>A control of the main form that the form keeps private.</summary>
    Private Shared Function Find(Of T As Control)(ByVal name As String) As T
        ' The search covers all descendants and takes the first match. No match leaves an empty
        ' array, so indexing it throws IndexOutOfRangeException; a control of another type fails
        ' the conversion to T.
        Return Ui.Main.Controls.Find(name, True)(0)
    End Function

    ''' <summary>A barcode element on a fresh page, bound to the number column.</summary>
    Private Shared Function NumberBarcode() As PictureBox
        DesignTests.NewPage()
        ' The drag from (20,20) to (320,120) makes a 300 by 100 pixel element, and Bind with 4
        ' picks the fourth menu item.
        Dim bar As PictureBox = DesignTests.Place(Ui.Main.Butts, Ui.Main.Panemb, 20, 20, 320, 120)
        DesignTests.Bind(bar, 4)
        Return bar
    End Function

    <Fact>
    Public Sub ABarcodeShowsTheCodeOfTheRowsCellAndFollowsItsSettings()
        Ui.Run(Sub()
                   Dim bar As PictureBox = NumberBarcode()
                   With Ui.Main
                       Dim r As Result = Decode(bar.Image)
                       Assert.Equal({"1001", "PDF_417"}, {r.Text, r.BarcodeFormat.ToString()})
                       Find(Of ComboBox)("comType").SelectedIndex = 1
                       r = Decode(bar.Image)
                       Assert.Equal({"1001", "CODE_128"}, {r.Text, r.BarcodeFormat.ToString()})
                       ' After index 1 is chosen, the element's AccessibleDescription starts with
                       ' that 1 as its first comma-separated field.
                       Assert.StartsWith("1,", bar.AccessibleDescription)
                       Dim withText As Byte() = GridTests.Pixels(bar.Image)
                       ' The test passes only if choosing index 0 here changes the drawn pixels
                       ' compared with the picture captured just before.
                       Find(Of ComboBox)("comDataShow").SelectedIndex = 0
                       Assert.NotEqual(withText, GridTests.Pixels(bar.Image))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub ASymbologyThatCannotBeDrawnIsNamedInAMessage()
        Ui.Run(Sub()
                   NumberBarcode()
                   Find(Of ComboBox)("comType").SelectedIndex = 8
                   Assert.Contains("IntelligentMail", String.Join("", Ui.Messages))
               End Sub)
    End Sub

    <Fact>
    Public Sub AQrCodeDecodesToTheRowsCellAndAnEmptyCellGivesNoPicture()
        Ui.Run(Sub()
                   DesignTests.NewPage()
                   With Ui.Main
                       Dim qr As PictureBox = DesignTests.Place(.Butew, .Panemb, 20, 20, 220, 220)
                       DesignTests.Bind(qr, 1)
                       Assert.Equal("张三", Decode(qr.Image).Text)
                       ' The last grid row holds the empty cell. Binding again after moving to
                       ' that row leaves the box with no image.
                       .Numtcrow.Value = .Grid1.Rows - 1
                       DesignTests.Bind(qr, 1)
                       Assert.Null(qr.Image)
                   End With
               End Sub)
    End Sub
End Class
