Imports Xunit

''' <summary>
''' Each test builds a page, saves it to a fresh file through the real file dialog, and compares
''' element snapshots taken by State.
''' </summary>
Public Class TemplateTests
    ''' <summary>What opmb gives back of each element, and the paper.</summary>
    Private Shared Function State() As String()
        With Ui.Main
            Dim paper As String = String.Join("|", .Texw.Text, .Texh.Text, .Radhx.Checked, .Texphdir.Text, .Comcol.SelectedIndex, .Comkzm.Text, .Comzoom.Text)
            ' Only controls with a Tag count as elements. Picture boxes give no Text, and
            ' AccessibleName is kept only when the Tag starts with B or D. Because arrays are
            ' compared, the order of Panemb.Controls must also survive the round trip.
            Return {paper}.Concat(From c As Control In .Panemb.Controls.Cast(Of Control)() Where c.Tag IsNot Nothing
                                   Select String.Join("|", c.Tag, c.GetType().Name, c.Bounds, c.Font.Name, c.Font.Size, c.Font.Style, c.ForeColor.ToArgb(),
                                                      If(TypeOf c Is PictureBox, "", c.Text), If("BD".Contains(c.Tag(0)), c.AccessibleName, ""), c.AccessibleDescription, c.TabStop, c.AccessibleRole = AccessibleRole.TitleBar,
                                                      If(TypeOf c Is Global.WindowsApplication1.yzbm, CType(c, Global.WindowsApplication1.yzbm).bm, ""))).ToArray()
        End With
    End Function

    <Fact>
    Public Sub APageSavedClearedAndOpenedComesBackTheSame()
        Ui.Run(Sub()
                   DesignTests.NewPage()
                   ' A new GUID name keeps each run's file separate from earlier ones.
                   Dim file As String = Ui.TempFile(Guid.NewGuid().ToString("N") & ".zbm")
                   With Ui.Main
                       .Texw.Text = "180"
                       .Texh.Text = "120"
                       .Radhx.Checked = True
                       .Bupaok.PerformClick()
                       Dim tools() As Button = {.Butgt, .Butbt, .Butgp, .Butbp, .Buyzbm, .Butts, .Butew}
                       ' The seven tools are laid out in two columns 300 apart and rows 110 apart;
                       ' for example, i = 3 is column 1, row 1, placed from (310, 120) to (550,
                       ' 210).
                       Dim els = tools.Select(Function(t, i) DesignTests.Place(t, .Panemb, 10 + (i Mod 2) * 300, 10 + (i \ 2) * 110, 250 + (i Mod 2) * 300, 100 + (i \ 2) * 110)).ToArray()
                       ' From here on, elements are selected, bound to columns and changed through
                       ' the form's own controls, so the saved file covers colour, font style,
                       ' bindings and photo settings.
                       DesignTests.SelectElement(els(0))
                       .zjjtsm2.PerformClick()
                       .dqcb.PerformClick()
                       .bkButton.PerformClick()
                       els(0).ForeColor = Color.Red
                       els(0).Font = New Font(els(0).Font, FontStyle.Bold)
                       DesignTests.Bind(els(1), 2)
                       DesignTests.SelectElement(els(1))
                       .Comdasp.SelectedIndex = 1
                       DesignTests.SelectElement(els(3))
                       .Checphzdsf.Checked = True
                       .Texphdir.Text = Ui.TempFile("")
                       .Comkzm.SelectedIndex = 2
                       .Comcol.SelectedIndex = 6
                       .bkButton.PerformClick()
                       DesignTests.Bind(els(4), 5)
                       DesignTests.Bind(els(5), 4)
                       DesignTests.Bind(els(6), 1)
                       DesignTests.SelectElement(els(6))
                       .bkButton.PerformClick()
                       ' The snapshot is taken before saving and compared with the page after it
                       ' is reopened.
                       Dim saved As String() = State()
                       Ui.Answer(Ui.ChooseFile(file))
                       .TButlsave.PerformClick()
                       Assert.Equal(file, .ToLab1.Text)

                       ' New asks for confirmation; Yes clears the page. A different paper size
                       ' and orientation follow, so reopening must restore the paper as well.
                       Ui.Answer(DialogResult.Yes)
                       .TButnew.PerformClick()
                       .Texw.Text = "200"
                       .Texh.Text = "150"
                       .Radzx.Checked = True
                       .Bupaok.PerformClick()
                       ' After New, only the paper entry is left.
                       Assert.Single(State())

                       Ui.Answer(Ui.ChooseFile(file))
                       .TBuopmb.PerformClick()
                       Assert.Equal(saved, State())

                       ' A photo column past the sheet's columns is not chosen; the rest still opens.
                       Dim xml As New Xml.XmlDocument()
                       xml.Load(file)
                       xml.SelectSingleNode("//phocol").InnerText = "7"
                       xml.Save(file)
                       Ui.Answer(DialogResult.Yes)
                       .TButnew.PerformClick()
                       Ui.Answer(Ui.ChooseFile(file))
                       .TBuopmb.PerformClick()
                       ' The paper entry holds the selected column, so only the element entries
                       ' are compared.
                       Assert.Equal(saved.Skip(1), State().Skip(1))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub SavingAPageOpenedFromAFileWritesToThatFileWithoutAsking()
        Ui.Run(Sub()
                   DesignTests.NewPage()
                   Dim file As String = Ui.TempFile(Guid.NewGuid().ToString("N") & ".zbm")
                   With Ui.Main
                       DesignTests.Place(.Butgt, .Panemb, 20, 20, 220, 80)
                       ' Saving once with the dialog and then opening the file makes it the page's
                       ' current file.
                       Ui.Answer(Ui.ChooseFile(file))
                       .TButlsave.PerformClick()
                       Ui.Answer(Ui.ChooseFile(file))
                       .TBuopmb.PerformClick()
                       ' The element placed last on the panel is moved, so a save has something
                       ' new to write.
                       .Panemb.Controls(.Panemb.Controls.Count - 1).Left = 100
                       Ui.Messages.Clear()
                       .TButsave.PerformClick()
                       ' Exactly one message box appears, and no file dialog is shown.
                       Assert.Single(Ui.Messages)
                       Assert.Contains("保存成功", Ui.Messages(0))
                       ' The first element read back from the file has the new left position.
                       Assert.Equal(100.0F, CType(Global.WindowsApplication1.xmlread(file)(0), Global.WindowsApplication1.mydx).lef)
                   End With
               End Sub)
    End Sub
End Class
