Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub MainFormLoadsWithFirstPageSizedFromPaperAndRulersDrawn()
        Ui.Run(Sub()
                   With Ui.Main
                       Assert.True(.Visible)
                       Assert.Equal(New Size(Val(.Texw.Text) * 4, Val(.Texh.Text) * 4), .Panemb.Size)
                       Assert.Equal(.Panemb.Width, .picRulerW.Image.Width)
                       Assert.Equal(.Panemb.Height, .picRulerH.Image.Height)
                   End With
               End Sub)
    End Sub
End Class
