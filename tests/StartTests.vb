Imports Xunit

''' <summary>
''' Each test hands its body to Ui.Run, which runs it on the one UI thread against a single main
''' form that stays open from test to test, so a test that changes shared state, such as the
''' selected tab, puts it back before it ends.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormLoadsWithFirstPageSizedFromPaperAndRulersDrawn()
        Ui.Run(Sub()
                   With Ui.Main
                       Assert.True(.Visible)
                       ' The design panel is four pixels for each paper unit typed in the width
                       ' and height boxes, which Val reads as numbers; for example, 180 by 120
                       ' gives a 720 by 480 panel.
                       Assert.Equal(New Size(Val(.Texw.Text) * 4, Val(.Texh.Text) * 4), .Panemb.Size)
                       ' The two ruler pictures are drawn to match the panel's width and height.
                       Assert.Equal(.Panemb.Width, .picRulerW.Image.Width)
                       Assert.Equal(.Panemb.Height, .picRulerH.Image.Height)
                       ' Showing the second tab and pumping messages creates that tab's controls'
                       ' handles; the first tab is then selected again for later tests.
                       .TabControl3.SelectedIndex = 1
                       Application.DoEvents()
                       Assert.True(.Chebjpm3.IsHandleCreated)
                       .TabControl3.SelectedIndex = 0
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub TheRegistrationDialogShowsTheMachineCodeAndTheAboutDialogTheVersion()
        Ui.Run(Sub()
                   Dim code As String = Nothing
                   ' The answer is queued before the click, so the timer gives it to the
                   ' registration dialog, which is read while it is still open and then cancelled.
                   Ui.Answer(Function(f)
                                 code = CType(f, Global.WindowsApplication1.ZhuceForm).Texjq.Text
                                 Return DialogResult.Cancel
                             End Function)
                   Ui.Main.ZcMenu.PerformClick()
                   ' The machine code is ZS followed by at least ten word characters.
                   Assert.Matches("^ZS\w{10,}$", code)
                   Dim about As String = Nothing
                   Ui.Answer(Function(f)
                                 about = CType(f, Global.WindowsApplication1.Aboutform).Labname.Text
                                 Return DialogResult.OK
                             End Function)
                   Ui.Main.ATMenu.PerformClick()
                   Assert.Contains(Global.WindowsApplication1.My.MyProject.Application.Info.Version.ToString(), about)
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpAndTheWebsiteLinksGoToTheDesktopsOpenerAndTheProgramGoesOn()
        Ui.Run(Sub()
                   ' A shell script named xdg-open, put first on PATH, appends each argument it
                   ' gets as a line in a file, so every link the program opens is recorded instead
                   ' of launched.
                   Dim opened As String = Ui.TempFile("opened.txt")
                   Dim opener As String = Ui.TempFile("xdg-open")
                   IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$1"" >> " & opened & vbLf)
                   Process.Start("chmod", "+x " & opener).WaitForExit()
                   Dim path As String = Environment.GetEnvironmentVariable("PATH")
                   Environment.SetEnvironmentVariable("PATH", IO.Path.GetDirectoryName(opener) & ":" & path)
                   Try
                       Ui.Main.HelpMenu.PerformClick()
                       Ui.Main.TositeMenu.PerformClick()
                       Ui.Answer(Function(f)
                                     Dim link As LinkLabel = CType(f, Global.WindowsApplication1.ZhuceForm).LinkLabel1
                                     ' OnLinkClicked is protected, so it is invoked through
                                     ' reflection to click the dialog's first link.
                                     GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
                                     Return DialogResult.Cancel
                                 End Function)
                       Ui.Main.ZcMenu.PerformClick()
                   Finally
                       ' PATH is restored in Finally so that later tests and processes find the
                       ' real opener.
                       Environment.SetEnvironmentVariable("PATH", path)
                   End Try
                   ' Each link runs the script as its own process, so the file is polled up to 50
                   ' times, 100 ms apart, until it holds three lines.
                   Dim lines As String() = {}
                   For i As Integer = 1 To 50
                       If IO.File.Exists(opened) Then lines = IO.File.ReadAllLines(opened)
                       If lines.Length = 3 Then Exit For
                       Threading.Thread.Sleep(100)
                   Next
                   ' Only the link lines are kept, in ordinal order, so the order in which the
                   ' processes wrote them does not matter.
                   Assert.Equal({"http://www.certprint-site.example", "http://www.certprint.example"}, lines.Where(Function(l) l.StartsWith("http")).OrderBy(Function(l) l, StringComparer.Ordinal))
                   ' The help line must name a file that exists; Ui.Run copies it beside the
                   ' startup path.
                   Assert.True(IO.File.Exists(lines.Single(Function(l) l.EndsWith("/zsdyhelp.chm"))))
                   Assert.True(Ui.Main.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ACharacterTypedOnTheMainWindowLeavesTheProgramRunning()
        Ui.Run(Sub()
                   Ui.Main.Butgt.Focus()
                   ' &H102 is WM_CHAR; an "a" is sent through the button's key preprocessing, as a
                   ' typed key would be.
                   Dim key As Message = Message.Create(Ui.Main.Butgt.Handle, &H102, New IntPtr(AscW("a"c)), IntPtr.Zero)
                   Ui.Main.Butgt.PreProcessControlMessage(key)
                   Assert.True(Ui.Main.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingWithElementsOnThePageAsksAndNoKeepsTheWindow()
        Ui.Run(Sub()
                   DesignTests.NewPage()
                   DesignTests.Place(Ui.Main.Butgt, Ui.Main.Panemb, 20, 20, 220, 80)
                   ' Messages is cleared so that Single sees only the closing prompt.
                   Ui.Messages.Clear()
                   Ui.Answer(DialogResult.No)
                   Ui.Main.Close()
                   Assert.Contains("是否关闭", Ui.Messages.Single())
                   Assert.True(Ui.Main.Visible)
               End Sub)
    End Sub
End Class
