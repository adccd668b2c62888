' Lets the user drop new layout elements onto three design panels (Panemb, Panemb1, Panemb2) and
' then drag the placed elements around. Other code must first set cour to True and pick an element
' kind in dxlx. MouseDown on a panel then shows that panel's marker rectangle (Rec, Recc or Reccc)
' at the pointer. MouseUp builds a control of the chosen kind with the marker's bounds, hooks the
' shared downbut/movebut/norecbut handlers to it, and clears cour, so each arming places exactly
' one element. movebut moves a placed control using the grab offsets lx and ly and updates the
' ruler guides and position boxes.
Imports System.Drawing.Printing
Imports System.Management

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on mouse release over Panemb and does nothing unless a placement is armed. The new
    ''' control takes the current left, top and size of Rec, so whatever sized Rec before the
    ''' release decides the element's bounds. Only one dxlx branch (1 to 7) can match. Any other
    ''' value creates nothing, but the marker is still hidden and cour is still cleared.
    ''' </summary>
    Private Sub Panemb_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb.MouseUp


        ' cour is the shared "placement armed" flag. It is read by all three panel
        ' MouseDown/MouseUp handlers and reset at the end of this block.
        If cour = True Then


            ' Hides the marker before the real control takes its place and puts the drawing
            ' cursors back, because placement ends here.
            Rec.Visible = False
            Panemb.Cursor = Cursors.Default
            Grodatesp.Cursor = Cursors.Default
            ' A fresh pair of fonts is built on each release. The 14-point one is for text and
            ' picture kinds, and the 22-point one is only for the dxlx 5 element.
            Dim newfont As New Font("宋体", 14)
            Dim bigfont As New Font("宋体", 22)
            ' Kind 1 is an editable multiline TextBox with a default caption. It gets no context
            ' menu, unlike kinds 2, 6 and 7.
            If dxlx = 1 Then
                Dim tbox As New TextBox
                tbox.Text = "固定文本"
                tbox.Font = newfont
                tbox.BorderStyle = BorderStyle.FixedSingle
                tbox.TextAlign = HorizontalAlignment.Left
                tbox.Multiline = True
                ' The control is added to the panel before it is positioned. Rec's coordinates
                ' come from the panel's own MouseDown e.X/e.Y, so Left/Top are read relative to
                ' Panemb.
                Panemb.Controls.Add(tbox)
                tbox.Left = Rec.Left
                tbox.Top = Rec.Top
                tbox.Size = Rec.Size
                ' The Tag records a per-kind code ("A", "B001", "C" and so on) for each element.
                ' AccessibleDescription is seeded with a fixed comma-separated default string.
                tbox.Tag = "A"
                tbox.AccessibleDescription = ",F,F,0,0,0"
                ' Every placed element, whatever its kind, gets the same three handlers, so
                ' dragging and move handling work the same for all of them.
                AddHandler tbox.MouseDown, AddressOf downbut
                AddHandler tbox.MouseMove, AddressOf movebut
                AddHandler tbox.Move, AddressOf norecbut


            End If

            ' Kind 2 is a bordered Label with AutoSize off, so it keeps the marker's size instead
            ' of shrinking to its text.
            If dxlx = 2 Then

                Dim laber1 As New Label
                laber1.ContextMenuStrip = ConMen
                laber1.AutoSize = False
                laber1.BorderStyle = BorderStyle.FixedSingle
                laber1.Text = "填充文本"
                laber1.Font = newfont
                laber1.BackColor = Color.Gainsboro
                ' AccessibleName gets the fixed initial value "-1", which kind 6 also uses.
                laber1.AccessibleName = "-1"
                laber1.AccessibleDescription = ",F,F,0,0,0"
                Panemb.Controls.Add(laber1)
                laber1.Left = Rec.Left
                laber1.Top = Rec.Top
                laber1.Size = Rec.Size
                laber1.Tag = "B001"
                AddHandler laber1.MouseDown, AddressOf downbut
                AddHandler laber1.MouseMove, AddressOf movebut
                AddHandler laber1.Move, AddressOf norecbut

                ' After a kind 2 placement on Panemb, the first TabControl4 page is selected.
                TabControl4.SelectedIndex = 0
            End If


            ' Kind 3 is a PictureBox that loads tp.jpg from the application folder and stretches
            ' it to the marker's size.
            If dxlx = 3 Then

                Dim pic1 As New PictureBox
                pic1.Font = newfont
                pic1.BorderStyle = BorderStyle.FixedSingle
                Panemb.Controls.Add(pic1)
                pic1.Left = Rec.Left
                pic1.Top = Rec.Top
                pic1.Size = Rec.Size
                pic1.Tag = "C"
                ' Image.FromFile throws if the file is missing or not a valid image. Because the
                ' bitmap is loaded from disk, the file stays locked while the image is in use.
                pic1.Image = Image.FromFile(Application.StartupPath & "/tp.jpg")
                pic1.SizeMode = PictureBoxSizeMode.StretchImage
                AddHandler pic1.MouseDown, AddressOf downbut
                AddHandler pic1.MouseMove, AddressOf movebut
                AddHandler pic1.Move, AddressOf norecbut
                ' Kinds 3, 4 and 6 each select a different TabControl4 page: index 2, 1 and 3 in
                ' this handler.
                TabControl4.SelectedIndex = 2
            End If

            ' Kind 4 works like kind 3 but loads ph.jpg and uses Tag "D001".
            If dxlx = 4 Then

                Dim pic5001 As New PictureBox
                pic5001.Font = newfont
                pic5001.BorderStyle = BorderStyle.FixedSingle
                Panemb.Controls.Add(pic5001)
                pic5001.Left = Rec.Left
                pic5001.Top = Rec.Top
                pic5001.Size = Rec.Size
                pic5001.Tag = "D001"
                pic5001.Image = Image.FromFile(Application.StartupPath & "/ph.jpg")
                pic5001.SizeMode = PictureBoxSizeMode.StretchImage
                AddHandler pic5001.MouseDown, AddressOf downbut
                AddHandler pic5001.MouseMove, AddressOf movebut
                AddHandler pic5001.Move, AddressOf norecbut
                TabControl4.SelectedIndex = 1
            End If

            ' Kind 5 is a yzbm control. Its bm member is set to a fixed string and it gets the
            ' larger 22-point font.
            If dxlx = 5 Then

                Dim yzbm1 As New yzbm
                yzbm1.bm = "744300"
                yzbm1.Font = bigfont
                ' yzbm receives the context menu through its own conm member, not through
                ' ContextMenuStrip as kinds 2, 6 and 7 do.
                yzbm1.conm = ConMen
                Panemb.Controls.Add(yzbm1)
                yzbm1.Tag = "E001"
                yzbm1.Left = Rec.Left
                yzbm1.Top = Rec.Top
                yzbm1.Size = Rec.Size
                AddHandler yzbm1.MouseDown, AddressOf downbut
                AddHandler yzbm1.MouseMove, AddressOf movebut
                AddHandler yzbm1.Move, AddressOf norecbut
            End If


            ' Kind 6 shows tscode.jpg without setting SizeMode, so the image keeps its default
            ' unscaled layout inside the marker-sized box. Its AccessibleDescription default
            ' differs from the one used by kinds 1 and 2.
            If dxlx = 6 Then


                Dim tscode1 As New PictureBox
                Panemb.Controls.Add(tscode1)
                tscode1.Image = Image.FromFile(Application.StartupPath & "/tscode.jpg")
                tscode1.BorderStyle = BorderStyle.FixedSingle
                tscode1.ContextMenuStrip = ConMen
                tscode1.AccessibleName = "-1"
                tscode1.AccessibleDescription = "5,2,1,1, "
                tscode1.Left = Rec.Left
                tscode1.Top = Rec.Top
                tscode1.Size = Rec.Size
                tscode1.Tag = "F001"
                AddHandler tscode1.MouseDown, AddressOf downbut
                AddHandler tscode1.MouseMove, AddressOf movebut
                AddHandler tscode1.Move, AddressOf norecbut
                TabControl4.SelectedIndex = 3
            End If

            ' Kind 7 loads ercode.jpg stretched to fit and has a context menu. Unlike the other
            ' picture kinds, it sets no border style.
            If dxlx = 7 Then
                Dim ercode1 As New PictureBox
                Panemb.Controls.Add(ercode1)
                ercode1.Image = Image.FromFile(Application.StartupPath & "/ercode.jpg")
                ercode1.SizeMode = PictureBoxSizeMode.StretchImage
                ercode1.ContextMenuStrip = ConMen
                ercode1.Left = Rec.Left
                ercode1.Top = Rec.Top
                ercode1.Size = Rec.Size
                ercode1.Tag = "G001"

                AddHandler ercode1.MouseDown, AddressOf downbut
                AddHandler ercode1.MouseMove, AddressOf movebut
                AddHandler ercode1.Move, AddressOf norecbut
            End If


            ' Clearing cour disarms placement, so later clicks on any of the three panels neither
            ' show a marker nor create controls until cour is set again.
            cour = False

        End If

    End Sub

    ''' <summary>
    ''' Same placement logic as Panemb_MouseUp, but it targets Panemb1 and takes bounds from its
    ''' marker Recc.
    ''' </summary>
    Private Sub Panemb1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb1.MouseUp

        If cour = True Then

            Recc.Visible = False
            Panemb1.Cursor = Cursors.Default
            Grodatesp.Cursor = Cursors.Default

            Dim newfont As New Font("宋体", 14)
            Dim bigfont As New Font("宋体", 22)
            If dxlx = 1 Then
                Dim tbox As New TextBox
                tbox.Text = "固定文本"
                tbox.Font = newfont
                tbox.BorderStyle = BorderStyle.FixedSingle
                tbox.TextAlign = HorizontalAlignment.Left
                tbox.Multiline = True
                Panemb1.Controls.Add(tbox)
                tbox.Left = Recc.Left
                tbox.Top = Recc.Top
                tbox.Size = Recc.Size
                tbox.Tag = "A"
                tbox.AccessibleDescription = ",F,F,0,0,0"
                AddHandler tbox.MouseDown, AddressOf downbut
                AddHandler tbox.MouseMove, AddressOf movebut
                AddHandler tbox.Move, AddressOf norecbut


            End If

            If dxlx = 2 Then

                Dim laber1 As New Label
                laber1.ContextMenuStrip = ConMen
                laber1.AutoSize = False
                laber1.BorderStyle = BorderStyle.FixedSingle
                laber1.Text = "填充文本"
                laber1.Font = newfont
                laber1.BackColor = Color.Gainsboro
                laber1.AccessibleName = "-1"
                laber1.AccessibleDescription = ",F,F,0,0,0"
                Panemb1.Controls.Add(laber1)
                laber1.Left = Recc.Left
                laber1.Top = Recc.Top
                laber1.Size = Recc.Size
                laber1.Tag = "B001"
                AddHandler laber1.MouseDown, AddressOf downbut
                AddHandler laber1.MouseMove, AddressOf movebut
                AddHandler laber1.Move, AddressOf norecbut


            End If

            If dxlx = 3 Then

                Dim pic1 As New PictureBox
                pic1.Font = newfont
                pic1.BorderStyle = BorderStyle.FixedSingle
                Panemb1.Controls.Add(pic1)
                pic1.Left = Recc.Left
                pic1.Top = Recc.Top
                pic1.Size = Recc.Size
                pic1.Tag = "C"
                pic1.Image = Image.FromFile(Application.StartupPath & "/tp.jpg")
                pic1.SizeMode = PictureBoxSizeMode.StretchImage
                AddHandler pic1.MouseDown, AddressOf downbut
                AddHandler pic1.MouseMove, AddressOf movebut
                AddHandler pic1.Move, AddressOf norecbut

            End If

            If dxlx = 4 Then

                Dim pic5001 As New PictureBox
                pic5001.Font = newfont
                pic5001.BorderStyle = BorderStyle.FixedSingle
                Panemb1.Controls.Add(pic5001)
                pic5001.Left = Recc.Left
                pic5001.Top = Recc.Top
                pic5001.Size = Recc.Size
                pic5001.Tag = "D001"
                pic5001.Image = Image.FromFile(Application.StartupPath & "/ph.jpg")
                pic5001.SizeMode = PictureBoxSizeMode.StretchImage
                AddHandler pic5001.MouseDown, AddressOf downbut
                AddHandler pic5001.MouseMove, AddressOf movebut
                AddHandler pic5001.Move, AddressOf norecbut

            End If

            ' yzbm placement on Panemb1 follows the same steps as on Panemb: bm string, large
            ' font, conm menu, then Recc's bounds.
            If dxlx = 5 Then

                Dim yzbm1 As New yzbm
                yzbm1.bm = "744300"
                yzbm1.Font = bigfont
                yzbm1.conm = ConMen
                Panemb1.Controls.Add(yzbm1)
                yzbm1.Tag = "E001"
                yzbm1.Left = Recc.Left
                yzbm1.Top = Recc.Top
                yzbm1.Size = Recc.Size
                AddHandler yzbm1.MouseDown, AddressOf downbut
                AddHandler yzbm1.MouseMove, AddressOf movebut
                AddHandler yzbm1.Move, AddressOf norecbut

            End If


            If dxlx = 6 Then


                Dim tscode1 As New PictureBox
                Panemb1.Controls.Add(tscode1)
                tscode1.Image = Image.FromFile(Application.StartupPath & "/tscode.jpg")
                tscode1.BorderStyle = BorderStyle.FixedSingle
                tscode1.ContextMenuStrip = ConMen
                tscode1.AccessibleName = "-1"
                tscode1.AccessibleDescription = "5,2,1,1, "
                tscode1.Left = Recc.Left
                tscode1.Top = Recc.Top
                tscode1.Size = Recc.Size
                tscode1.Tag = "F001"
                AddHandler tscode1.MouseDown, AddressOf downbut
                AddHandler tscode1.MouseMove, AddressOf movebut
                AddHandler tscode1.Move, AddressOf norecbut
                TabControl4.SelectedIndex = 3
            End If

            If dxlx = 7 Then
                Dim ercode1 As New PictureBox
                Panemb1.Controls.Add(ercode1)
                ercode1.Image = Image.FromFile(Application.StartupPath & "/ercode.jpg")
                ercode1.SizeMode = PictureBoxSizeMode.StretchImage
                ercode1.ContextMenuStrip = ConMen
                ercode1.Left = Recc.Left
                ercode1.Top = Recc.Top
                ercode1.Size = Recc.Size
                ercode1.Tag = "G001"

                AddHandler ercode1.MouseDown, AddressOf downbut
                AddHandler ercode1.MouseMove, AddressOf movebut
                AddHandler ercode1.Move, AddressOf norecbut
            End If

            ' Resetting the shared flag here also disarms Panemb and Panemb2, because all three
            ' panels read the same cour.
            cour = False

        End If

    End Sub
    ''' <summary>
    ''' Third copy of the placement logic, for Panemb2 with its marker Reccc. As with Panemb1, only
    ''' kind 6 changes the TabControl4 page.
    ''' </summary>
    Private Sub Panemb2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb2.MouseUp

        If cour = True Then

            Reccc.Visible = False
            Panemb2.Cursor = Cursors.Default
            Grodatesp.Cursor = Cursors.Default
            Dim newfont As New Font("宋体", 14)
            Dim bigfont As New Font("宋体", 22)
            If dxlx = 1 Then
                Dim tbox As New TextBox
                tbox.Text = "固定文本"
                tbox.Font = newfont
                tbox.BorderStyle = BorderStyle.FixedSingle
                tbox.TextAlign = HorizontalAlignment.Left
                tbox.Multiline = True
                Panemb2.Controls.Add(tbox)
                tbox.Left = Reccc.Left
                tbox.Top = Reccc.Top
                tbox.Size = Reccc.Size
                tbox.Tag = "A"
                tbox.AccessibleDescription = ",F,F,0,0,0"
                AddHandler tbox.MouseDown, AddressOf downbut
                AddHandler tbox.MouseMove, AddressOf movebut
                AddHandler tbox.Move, AddressOf norecbut
            End If

            If dxlx = 2 Then

                Dim laber1 As New Label
                laber1.ContextMenuStrip = ConMen
                laber1.AutoSize = False
                laber1.BorderStyle = BorderStyle.FixedSingle
                laber1.Text = "填充文本"
                laber1.Font = newfont
                laber1.BackColor = Color.Gainsboro
                laber1.AccessibleName = "-1"
                laber1.AccessibleDescription = ",F,F,0,0,0"
                Panemb2.Controls.Add(laber1)
                laber1.Left = Reccc.Left
                laber1.Top = Reccc.Top
                laber1.Size = Reccc.Size
                laber1.Tag = "B001"
                AddHandler laber1.MouseDown, AddressOf downbut
                AddHandler laber1.MouseMove, AddressOf movebut
                AddHandler laber1.Move, AddressOf norecbut
            End If

            If dxlx = 3 Then

                Dim pic1 As New PictureBox
                pic1.Font = newfont
                pic1.BorderStyle = BorderStyle.FixedSingle
                Panemb2.Controls.Add(pic1)
                pic1.Left = Reccc.Left
                pic1.Top = Reccc.Top
                pic1.Size = Reccc.Size
                pic1.Tag = "C"
                pic1.Image = Image.FromFile(Application.StartupPath & "/tp.jpg")
                pic1.SizeMode = PictureBoxSizeMode.StretchImage
                AddHandler pic1.MouseDown, AddressOf downbut
                AddHandler pic1.MouseMove, AddressOf movebut
                AddHandler pic1.Move, AddressOf norecbut
            End If

            If dxlx = 4 Then

                Dim pic5001 As New PictureBox
                pic5001.Font = newfont
                pic5001.BorderStyle = BorderStyle.FixedSingle
                Panemb2.Controls.Add(pic5001)
                pic5001.Left = Reccc.Left
                pic5001.Top = Reccc.Top
                pic5001.Size = Reccc.Size
                pic5001.Tag = "D001"
                pic5001.Image = Image.FromFile(Application.StartupPath & "/ph.jpg")
                pic5001.SizeMode = PictureBoxSizeMode.StretchImage
                AddHandler pic5001.MouseDown, AddressOf downbut
                AddHandler pic5001.MouseMove, AddressOf movebut
                AddHandler pic5001.Move, AddressOf norecbut

            End If

            If dxlx = 5 Then

                Dim yzbm1 As New yzbm
                yzbm1.bm = "744300"
                yzbm1.Font = bigfont
                yzbm1.conm = ConMen
                Panemb2.Controls.Add(yzbm1)
                yzbm1.Tag = "E001"
                yzbm1.Left = Reccc.Left
                yzbm1.Top = Reccc.Top
                yzbm1.Size = Reccc.Size
                AddHandler yzbm1.MouseDown, AddressOf downbut
                AddHandler yzbm1.MouseMove, AddressOf movebut
                AddHandler yzbm1.Move, AddressOf norecbut
            End If


            If dxlx = 6 Then


                Dim tscode1 As New PictureBox
                Panemb2.Controls.Add(tscode1)
                tscode1.Image = Image.FromFile(Application.StartupPath & "/tscode.jpg")
                tscode1.BorderStyle = BorderStyle.FixedSingle
                tscode1.ContextMenuStrip = ConMen
                tscode1.AccessibleName = "-1"
                tscode1.AccessibleDescription = "5,2,1,1, "
                tscode1.Left = Reccc.Left
                tscode1.Top = Reccc.Top
                tscode1.Size = Reccc.Size
                tscode1.Tag = "F001"
                AddHandler tscode1.MouseDown, AddressOf downbut
                AddHandler tscode1.MouseMove, AddressOf movebut
                AddHandler tscode1.Move, AddressOf norecbut
                TabControl4.SelectedIndex = 3
            End If

            If dxlx = 7 Then
                Dim ercode1 As New PictureBox
                Panemb2.Controls.Add(ercode1)
                ercode1.Image = Image.FromFile(Application.StartupPath & "/ercode.jpg")
                ercode1.SizeMode = PictureBoxSizeMode.StretchImage
                ercode1.ContextMenuStrip = ConMen
                ercode1.Left = Reccc.Left
                ercode1.Top = Reccc.Top
                ercode1.Size = Reccc.Size
                ercode1.Tag = "G001"

                AddHandler ercode1.MouseDown, AddressOf downbut
                AddHandler ercode1.MouseMove, AddressOf movebut
                AddHandler ercode1.Move, AddressOf norecbut
            End If

            ' One placement per arming, the same as for the other two panels.
            cour = False

        End If

    End Sub

    ''' <summary>
    ''' Starts a placement on Panemb. The marker's top-left corner is pinned at the pressed point,
    ''' and its current size is kept.
    ''' </summary>
    Private Sub Panemb_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb.MouseDown
        If cour Then


            Rec.Visible = True
            ' e.X and e.Y are in Panemb's client coordinates, which MouseUp later copies into the
            ' new control's Left/Top.
            Rec.Left = e.X
            Rec.Top = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Same as Panemb_MouseDown, using Panemb1 and its marker Recc.
    ''' </summary>
    Private Sub Panemb1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb1.MouseDown
        If cour Then


            Recc.Visible = True
            Recc.Left = e.X
            Recc.Top = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Same as Panemb_MouseDown, using Panemb2 and its marker Reccc.
    ''' </summary>
    Private Sub Panemb2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb2.MouseDown
        If cour Then


            Reccc.Visible = True
            Reccc.Left = e.X
            Reccc.Top = e.Y

        End If
    End Sub

    ''' <summary>
    ''' Acts only when the form-level ACrol currently refers to a ComboBox. The sender is then
    ''' assigned to a ComboBox variable through an implicit conversion.
    ''' </summary>
    Sub clickbut(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf ACrol Is ComboBox Then
            Dim cb As ComboBox
            cb = sender
        End If
    End Sub
    ''' <summary>
    ''' MouseMove handler shared by every placed element. Moving is allowed only through the
    ''' lower-right grab zone, while the left button is held.
    ''' </summary>
    Public Sub movebut(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' This local ACrol hides the form-level ACrol that clickbut reads, so nothing here changes
        ' that field. Because it is typed Object, Width, Left, Cursor and the other members are
        ' resolved late-bound at run time.
        Dim ACrol As New Object
        ACrol = sender
        ' Grab zone check: for a 100 by 40 control, the pointer must have X > 80 and Y > 20. And
        ' evaluates both sides.
        If e.X > ACrol.Width * 0.8 And e.Y > ACrol.Height * 0.5 Then
            ' The SizeAll cursor signals the drag zone. Outside the zone, the Else branch restores
            ' the default cursor.
            ACrol.Cursor = System.Windows.Forms.Cursors.SizeAll
            If e.Button = Windows.Forms.MouseButtons.Left Then


                ' lx and ly hold the pointer's position inside the control at the grab, and
                ' e.X/e.Y are relative to the control too. With lx = 85, a move to e.X = 90 shifts
                ' Left by 5, which puts the pointer back at 85 inside the control, so each step
                ' adds only the new motion. Changing Left/Top also raises Move, which runs
                ' norecbut.
                ACrol.Left = ACrol.Left + (e.X - lx)

                ACrol.Top = ACrol.Top + (e.Y - ly)
                Dim pointww As Point
                Dim pointhh As Point
                ' The guide markers Law and Lah follow the control's edges. Each is offset by the
                ' ruler strip's thickness: the horizontal ruler's width for X and the vertical
                ' ruler's height for Y.
                pointww = New Point(ACrol.Left + picRulerH.Width, 0)
                pointhh = New Point(0, ACrol.Top + picRulerW.Height)
                Law.Location = pointww
                Lah.Location = pointhh
                ' The new Left/Top pixel values go through xstommX and xstommY before being shown
                ' in the position boxes.
                Texleft.Text = xstommX(ACrol.Left)
                Textop.Text = xstommY(ACrol.Top)

                ' Whichever TabControl2 page is selected decides which of the secondary markers
                ' Rec1, Recc1 or Reccc1 is hidden and reset to Left 0 during a drag. Any index
                ' other than 0 or 1 falls through to Reccc1.
                If TabControl2.SelectedIndex = 0 Then
                    Rec1.Left = 0
                    Rec1.Visible = False
                ElseIf TabControl2.SelectedIndex = 1 Then
                    Recc1.Left = 0
                    Recc1.Visible = False
                Else
                    Reccc1.Left = 0
                    Reccc1.Visible = False
                End If


            End If

        Else
            ' Leaving the grab zone resets the cursor even while a button is held, and no move
            ' happens outside the zone.
            ACrol.Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

End Class
