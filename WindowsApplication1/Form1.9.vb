' Loads, clears, copies and pastes the movable fields of a print template laid out on three design
' panels, one per tab of TabControl2. Every routine works on whichever panel acpmb points to, and
' the tab-change handler keeps that in step with the selected tab. A loaded field is one control
' per record from xmlread, and whodx of its Tag gives its kind. Fields linked to a grid column
' take their content from row r of Grid1. Each created or pasted control gets the same MouseDown,
' MouseMove and Move handlers, so all fields can be dragged the same way. The loaded file path is
' recorded per tab in bmpatst1 to bmpatst3.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices
Imports FlexCell
Imports System.Management
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces every field on the active design panel with the fields read from a chosen template
    ''' file. Any exception ends the load with its message, so some fields may already have been
    ''' created when it stops.
    ''' </summary>
    Private Sub opmb()

        ' Holds each field record in turn while the panel is rebuilt.
        Dim mzdx As mydx
        Dim opdx As ArrayList
        Dim opfile As String

        Try
            Dim xxx As String
            xxx = "Excel数据表还没有打开！请先打开与本模板对应的Excel数据表（点击工具栏上的第一个打开按钮）" & hcf & hcf
            xxx = xxx & "在Excel数据表还没有打开的情况下，要打开模板吗？"
            ' Without an open Excel table the user is asked first, and answering No ends the load
            ' before any dialog appears or the panel changes.
            If opexce = False Then
                Dim x As Boolean
                x = MsgBox(xxx, MsgBoxStyle.YesNo) = MsgBoxResult.Yes
                If x = True Then
                Else
                    Exit Sub
                End If
            End If
            Dim Openmb As New OpenFileDialog
            opfile = ""
            Openmb.Filter = "证书打印模板文件 (*.zbm)|*.zbm|All files (*.*)|*.*"
            Openmb.RestoreDirectory = True
            ' Cancelling the dialog leaves the panel and page settings as they were.
            If Openmb.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Dim salp As String()
            ' Kind codes of template fields: controls whose whodx(Tag) is outside this set are
            ' left on the panel when it is cleared.
            salp = New String(6) {"A", "B", "C", "D", "E", "F", "G"}
            opfile = Openmb.FileName
            If opfile = "" Then Exit Sub
            opdx = xmlread(opfile)
            ' Page settings are read from opmbxx straight after the file is read and copied into
            ' the form's inputs.
            Texw.Text = opmbxx.pw
            Texh.Text = opmbxx.ph

            Radhx.Checked = opmbxx.lac
            Texphdir.Text = opmbxx.pho
            ' The stored photo column is applied only when it is a valid index, e.g. with 3 items
            ' a stored 3 is skipped and the old selection stays.
            If Comcol.Items.Count > opmbxx.phocol Then Comcol.SelectedIndex = opmbxx.phocol
            Comkzm.Text = opmbxx.zkm
            Comzoom.Text = opmbxx.zoom
            If Comzoom.Text = Nothing Then Comzoom.Text = 1
            ' Runs Bupaok's Click handler with the values just set, before any field is placed.
            Bupaok.PerformClick()
            ' An empty field list stops here, after the page settings are applied but before the
            ' old fields are removed, so the panel keeps its previous fields.
            If opdx.Count < 1 Then Exit Sub

            ' Fields are gathered first and removed in a second loop, because removing them inside
            ' the For Each would change the collection being enumerated.
            Dim ks As New ArrayList
            For Each k As Control In acpmb.Controls
                Dim ACP As Control
                ACP = k
                Dim hx As String

                hx = whodx(ACP.Tag)
                If salp.Contains(hx) Then
                    ks.Add(ACP)
                End If
            Next

            If ks.Count > 0 Then
                For k = 0 To ks.Count - 1
                    Dim K1 As Control
                    K1 = ks(k)
                    acpmb.Controls.Remove(K1)

                Next

            End If
            bmpatst = opfile
            For Each mzdx In opdx
                Dim list As String
                list = mzdx.xl

                ' Kind A is a free text box: its Tag is always the literal "A", while the other
                ' kinds keep the stored tagst.
                If list = "A" Then
                    Dim texbox As New TextBox
                    texbox.Text = mzdx.tex
                    texbox.Font = mzdx.fot
                    texbox.ForeColor = mzdx.cor
                    texbox.BorderStyle = BorderStyle.FixedSingle
                    texbox.Multiline = True
                    texbox.AccessibleDescription = mzdx.alm
                    acpmb.Controls.Add(texbox)
                    texbox.Left = mzdx.lef
                    texbox.Top = mzdx.top
                    texbox.Size = mzdx.siz
                    texbox.Tag = "A"
                    AddHandler texbox.MouseDown, AddressOf downbut
                    AddHandler texbox.MouseMove, AddressOf movebut
                    AddHandler texbox.Move, AddressOf norecbut

                End If
                If list = "B" Then
                    Dim labl As New Label
                    labl.ContextMenuStrip = ConMen

                    labl.AutoSize = False
                    labl.BorderStyle = BorderStyle.FixedSingle
                    ' A column-bound label shows the grid cell when its column exists, e.g. cl = 3
                    ' with 5 columns shows cell (r, 3), while cl = 7 falls back to the stored
                    ' text.
                    If mzdx.cl < Grid1.Cols Then labl.Text = Grid1.Cell(r, mzdx.cl).Text Else labl.Text = mzdx.tex
                    labl.AccessibleName = mzdx.nyr
                    labl.AccessibleDescription = mzdx.alm
                    labl.Font = mzdx.fot
                    labl.ForeColor = mzdx.cor
                    labl.BackColor = Color.Gainsboro
                    acpmb.Controls.Add(labl)
                    labl.Left = mzdx.lef
                    labl.Top = mzdx.top
                    labl.Size = mzdx.siz
                    labl.Tag = mzdx.tagst
                    AddHandler labl.MouseDown, AddressOf downbut
                    AddHandler labl.MouseMove, AddressOf movebut
                    AddHandler labl.Move, AddressOf norecbut
                End If

                If list = "C" Then
                    Dim pbkg As New PictureBox
                    pbkg.Font = mzdx.fot
                    pbkg.BorderStyle = BorderStyle.FixedSingle
                    acpmb.Controls.Add(pbkg)
                    pbkg.Left = mzdx.lef
                    pbkg.Top = mzdx.top
                    pbkg.Size = mzdx.siz
                    pbkg.Tag = mzdx.tagst
                    pbkg.TabStop = mzdx.notexbk
                    pbkg.AccessibleRole = mzdx.zpblsf
                    ' A missing stored image falls back to tp.jpg in the startup folder; if that
                    ' file is missing too, FromFile throws and the outer Catch ends the whole load
                    ' with some fields already placed.
                    If File.Exists(mzdx.imeph) = True Then
                        pbkg.Image = Image.FromFile(mzdx.imeph)
                    Else
                        pbkg.Image = Image.FromFile(Application.StartupPath + "/tp.jpg")
                    End If
                    pbkg.SizeMode = PictureBoxSizeMode.StretchImage
                    AddHandler pbkg.MouseDown, AddressOf downbut
                    AddHandler pbkg.MouseMove, AddressOf movebut
                    AddHandler pbkg.Move, AddressOf norecbut

                End If
                If list = "D" Then
                    Dim phz As New PictureBox
                    phz.Font = mzdx.fot
                    phz.BorderStyle = BorderStyle.FixedSingle
                    acpmb.Controls.Add(phz)
                    phz.Left = mzdx.lef
                    phz.Top = mzdx.top
                    phz.Size = mzdx.siz
                    phz.Tag = mzdx.tagst
                    phz.AccessibleName = mzdx.nyr
                    phz.AccessibleDescription = mzdx.alm
                    phz.TabStop = mzdx.notexbk
                    phz.AccessibleRole = mzdx.zpblsf
                    ' Kind D always shows the ph.jpg placeholder, whatever path the record holds.
                    phz.Image = Image.FromFile(Application.StartupPath + "/ph.jpg")
                    phz.SizeMode = PictureBoxSizeMode.StretchImage
                    AddHandler phz.MouseDown, AddressOf downbut
                    AddHandler phz.MouseMove, AddressOf movebut
                    AddHandler phz.Move, AddressOf norecbut

                End If
                If list = "E" Then
                    Dim bm As New yzbm
                    ' An in-range column sets the bm property from the cell; otherwise the
                    ' control's Text gets a fixed literal instead.
                    If mzdx.cl < Grid1.Cols Then bm.bm = Grid1.Cell(r, mzdx.cl).Text Else bm.Text = "744300"

                    bm.Font = mzdx.fot
                    bm.conm = ConMen
                    acpmb.Controls.Add(bm)
                    bm.Tag = mzdx.tagst
                    bm.Left = mzdx.lef
                    bm.Top = mzdx.top
                    bm.Size = mzdx.siz
                    AddHandler bm.MouseDown, AddressOf downbut
                    AddHandler bm.MouseMove, AddressOf movebut
                    AddHandler bm.Move, AddressOf norecbut
                End If
                If list = "F" Then
                    ' Kinds F and G have their own Try, so a failure skips the rest of that field
                    ' silently and the loop goes on; the control may already be on the panel by
                    ' then.
                    Try

                        Dim spc As New PictureBox
                        spc.BorderStyle = BorderStyle.FixedSingle
                        spc.ContextMenuStrip = ConMen
                        acpmb.Controls.Add(spc)
                        spc.Tag = mzdx.tagst
                        spc.Left = mzdx.lef
                        spc.Top = mzdx.top
                        spc.Size = mzdx.siz
                        ' The stored image path is kept in AccessibleDescription and is later
                        ' passed to getsm as its first argument.
                        spc.AccessibleDescription = mzdx.imeph
                        spc.TabStop = mzdx.notexbk
                        If mzdx.cl < Grid1.Cols Then
                            Dim rectangles As System.Drawing.Rectangle
                            ' The rectangle is built after Left, Top and Size are set, so it
                            ' matches where the control sits on the panel.
                            rectangles = New System.Drawing.Rectangle(spc.Location, spc.Size)
                            spc.Image = getsm(spc.AccessibleDescription, Grid1.Cell(r, mzdx.cl).Text, rectangles)
                        End If

                        AddHandler spc.MouseDown, AddressOf downbut
                        AddHandler spc.MouseMove, AddressOf movebut
                        AddHandler spc.Move, AddressOf norecbut
                    Catch ex As Exception
                    End Try
                End If
                If list = "G" Then


                    Try
                        Dim ewm As New PictureBox
                        ewm.ContextMenuStrip = ConMen
                        acpmb.Controls.Add(ewm)
                        ewm.Tag = mzdx.tagst
                        ewm.Left = mzdx.lef
                        ewm.Top = mzdx.top
                        ewm.Size = mzdx.siz
                        ewm.SizeMode = PictureBoxSizeMode.StretchImage

                        AddHandler ewm.MouseDown, AddressOf downbut
                        AddHandler ewm.MouseMove, AddressOf movebut
                        AddHandler ewm.Move, AddressOf norecbut
                        ' Without a valid column the control keeps no image, but its handlers and
                        ' Tag are already set.
                        If mzdx.cl < Grid1.Cols Then
                            ewm.Image = getewm(Grid1.Cell(r, mzdx.cl).Text)
                        Else
                        End If
                        ewm.TabStop = mzdx.notexbk

                    Catch ex As Exception
                    End Try

                End If

            Next

            ToLab1.Text = opfile
            ' Records the loaded path for the active tab, so each panel remembers its own
            ' template.
            If TabControl2.SelectedIndex = 0 Then
                bmpatst1 = opfile
            ElseIf TabControl2.SelectedIndex = 1 Then
                bmpatst2 = opfile
            Else
                bmpatst3 = opfile
            End If


        Catch ex As Exception
            ' Any failure outside the F and G blocks ends the load here with only the message
            ' shown.
            MsgBox(ex.Message)
        End Try

    End Sub


    Private Sub TBuopmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBuopmb.Click


        ' The toolbar button and the menu item both start the same load.
        opmb()

    End Sub
    ''' <summary>
    ''' Removes only the template fields (kinds A to G) from the given panel, by the same
    ''' collect-then-remove pass as the load.
    ''' </summary>
    Private Sub mbcelear(pan As Panel)

        Dim ks As New ArrayList
        Dim salp As String()
        salp = New String(6) {"A", "B", "C", "D", "E", "F", "G"}
        For Each k As Control In pan.Controls
            Dim ACP As Control
            ACP = k
            Dim hx As String

            hx = whodx(ACP.Tag)
            If salp.Contains(hx) Then
                ks.Add(ACP)
            End If
        Next

        If ks.Count > 0 Then
            For k = 0 To ks.Count - 1
                Dim K1 As Control
                K1 = ks(k)
                pan.Controls.Remove(K1)

            Next

        End If
        ' Tab 0 clears bmpatst1, tab 1 clears bmpatst2 and any other index clears bmpatst3; the
        ' choice follows the selected tab, not pan.
        If TabControl2.SelectedIndex = 0 Then bmpatst1 = "" Else If TabControl2.SelectedIndex = 1 Then bmpatst2 = "" Else bmpatst3 = ""
    End Sub
    Private Sub TButcopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButcopy.Click
        If ACrol Is Nothing Then
            MsgBox("没有选定对象")
            Exit Sub
        End If
        ' Copy keeps a reference to the selected control rather than a duplicate, so paste reads
        ' its properties as they are at paste time.
        copydx = ACrol
    End Sub

    Private Sub TButpase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButpase.Click
        ' Only kinds A and B are recreated; other kinds and an empty clipboard paste nothing.
        If copydx Is Nothing Then Exit Sub

        Dim xl As String
        xl = whodx(copydx.Tag)
        If xl = "A" Then
            Dim texbox As New TextBox
            texbox.Text = copydx.Text
            texbox.Font = copydx.Font
            texbox.ForeColor = copydx.ForeColor
            texbox.BorderStyle = BorderStyle.FixedSingle
            texbox.Multiline = True
            acpmb.Controls.Add(texbox)
            ' The copy goes 20 pixels right unless that would start past the panel edge, e.g.
            ' width 400 and Left 390 gives 410, not below 400, so it goes to 370 instead.
            If copydx.Left + 20 < acpmb.Width Then texbox.Left = copydx.Left + 20 Else texbox.Left = copydx.Left - 20
            If copydx.Top + 20 < acpmb.Height Then texbox.Top = copydx.Top + 20 Else texbox.Top = copydx.Top - 20
            texbox.Size = copydx.Size
            ' The Tag is copied, so the pasted field keeps the same kind and column link as the
            ' original.
            texbox.Tag = copydx.Tag
            texbox.AccessibleDescription = copydx.AccessibleDescription
            AddHandler texbox.MouseDown, AddressOf downbut
            AddHandler texbox.MouseMove, AddressOf movebut
            AddHandler texbox.Move, AddressOf norecbut
        End If
        If xl = "B" Then
            Dim labl As New Label
            labl.ContextMenuStrip = ConMen
            labl.AutoSize = False
            labl.BorderStyle = BorderStyle.FixedSingle

            ' AccessibleName is not copied, so a pasted label drops the split choice that Comdasp
            ' stores there.
            labl.Text = copydx.Text

            labl.Font = copydx.Font
            labl.ForeColor = copydx.ForeColor
            labl.BackColor = Color.Gainsboro
            acpmb.Controls.Add(labl)
            If copydx.Left + 20 < acpmb.Width Then labl.Left = copydx.Left + 20 Else labl.Left = copydx.Left - 20
            If copydx.Top + 20 < acpmb.Height Then labl.Top = copydx.Top + 20 Else labl.Top = copydx.Top - 20
            labl.Size = copydx.Size
            labl.Tag = copydx.Tag
            labl.AccessibleDescription = copydx.AccessibleDescription

            AddHandler labl.MouseDown, AddressOf downbut
            AddHandler labl.MouseMove, AddressOf movebut
            AddHandler labl.Move, AddressOf norecbut

        End If

    End Sub

    ''' <summary>
    ''' Every load, paste and clear works on acpmb, so it must track the selected tab before those
    ''' run.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        If TabControl2.SelectedIndex = 0 Then
            acpmb = Panemb
        ElseIf TabControl2.SelectedIndex = 1 Then
            acpmb = Panemb1

        Else
            acpmb = Panemb2


        End If
    End Sub

    Private Sub SaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveItem.Click
        ' Both menu items call savemb, told apart only by the letter passed to it.
        savemb("s")
    End Sub

    Private Sub savlcItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savlcItem.Click
        savemb("o")
    End Sub

    Private Sub OpmbMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpmbMenu.Click
        opmb()
    End Sub

    Private Sub Panemb1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panemb1.Paint

    End Sub

    Private Sub Comdasp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Comdasp.SelectedIndexChanged
        Try
            If ACrol Is Nothing Then
                MsgBox("请先选择一个对象，再设置")
                Exit Sub
            End If
            Dim aa As String
            Dim la As Integer
            Dim bb As String
            ' The column comes from the selected control's Tag, and the text from that column's
            ' cell in row r.
            la = dxindex(ACrol.Tag)
            aa = Grid1.Cell(r, la).Text
            ' The source date cell is split into the chosen form, and the result is shown both in
            ' the group caption and on the control.
            bb = spnyr(aa, Comdasp.SelectedIndex)
            Grodatesp.Text = "日期分割转换/" & bb

            ACrol.Text = bb
            ' The chosen index is stored in AccessibleName, the same property a load fills from
            ' nyr, so the choice stays with the field. Any error here is ignored without a
            ' message.
            ACrol.AccessibleName = Comdasp.SelectedIndex
        Catch ex As Exception
        End Try
    End Sub

End Class
