Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One mydx for each element on a page, in page pixels: the reverse of what opmb does with
    ''' each field for each element type.
    ''' </summary>
    Private Function getdx(ByVal pan As Panel) As ArrayList
        Dim dxar As New ArrayList
        For Each k As Control In pan.Controls
            Dim xl As String = whodx(k.Tag)
            If "ABCDEFG".Contains(xl) Then
                Dim dx As New mydx
                dx.xl = xl
                dx.lef = k.Left
                dx.top = k.Top
                dx.siz = k.Size
                dx.tex = k.Text
                dx.fot = k.Font
                dx.cor = k.ForeColor
                dx.tagst = k.Tag
                dx.cl = dxindex(k.Tag)
                dx.nyr = k.AccessibleName
                dx.alm = k.AccessibleDescription
                dx.notexbk = k.TabStop
                dx.zpblsf = IIf(k.AccessibleRole = AccessibleRole.TitleBar, 1, 0)
                If xl = "C" Then dx.imeph = Mid(k.Tag, 2)
                If xl = "F" Then dx.imeph = k.AccessibleDescription
                dxar.Add(dx)
            End If
        Next
        Return dxar
    End Function

    ''' <summary>
    ''' Saves the page shown as a template. "s" writes over the page's current file, or asks for
    ''' one when there is none; "o" always asks.
    ''' </summary>
    Private Sub savemb(ByVal ms As String)
        Dim pth As String
        If TabControl2.SelectedIndex = 0 Then pth = bmpatst1 Else If TabControl2.SelectedIndex = 1 Then pth = bmpatst2 Else pth = bmpatst3
        If ms = "o" Or String.IsNullOrEmpty(pth) Then
            Dim Savefd As New SaveFileDialog
            Savefd.Filter = "证书打印模板文件 (*.zbm)|*.zbm|All files (*.*)|*.*"
            Savefd.RestoreDirectory = True
            If Savefd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            pth = Savefd.FileName
        End If
        mbxx.pw = Texw.Text
        mbxx.ph = Texh.Text
        mbxx.lac = Radhx.Checked
        mbxx.pho = Texphdir.Text
        mbxx.phocol = Comcol.SelectedIndex
        mbxx.zkm = Comkzm.Text
        mbxx.zoom = Comzoom.Text
        docxml(mbxx, getdx(acpmb), pth)
        If TabControl2.SelectedIndex = 0 Then bmpatst1 = pth Else If TabControl2.SelectedIndex = 1 Then bmpatst2 = pth Else bmpatst3 = pth
        ToLab1.Text = pth
    End Sub

    ''' <summary>
    ''' The elements of a page for printing: places and sizes turned from page pixels (4 a
    ''' millimetre times bmzoom) into hundredths of an inch (mmti a millimetre), plus aleft and atop.
    ''' </summary>
    Private Function getprdx(ByVal pan As Panel) As ArrayList
        Dim k As Single = mmti / (4 * bmzoom)
        Dim dxar As New ArrayList
        For Each dx As mydx In getdx(pan)
            dx.lef = dx.lef * k + aleft
            dx.top = dx.top * k + atop
            dx.siz = New Size(dx.siz.Width * k, dx.siz.Height * k)
            dxar.Add(dx)
        Next
        Return dxar
    End Function

    ''' <summary>
    ''' Prints ("p") or previews ("v") one certificate for each row of the print range: page 1, and
    ''' pages 2 and 3 when they are switched on.
    ''' </summary>
    Private Sub printzs(ByVal ms As String)
        If Val(frtex.Text) < 2 Or Val(frtex.Text) > Val(lrtex.Text) Then MsgBox("数据表中打印范围设置错误！请在数据表中用鼠标拖动选择你要打印的行", vbOKOnly, "打印") : Exit Sub
        frow = Val(frtex.Text)
        lrow = Val(lrtex.Text)
        dyrow = frow
        dxr = getprdx(Panemb)
        dxr1 = getprdx(Panemb1)
        dxr2 = getprdx(Panemb2)
        bjrec = New Rectangle(aleft, atop, pw * mmti, ph * mmti)
        zcrec = New Rectangle(aleft, atop, pw * mmti, 40)
        zcrec1 = New Rectangle(aleft, atop + ph * mmti - 40, pw * mmti, 40)
        pm1 = True
        pm2 = False
        pm3 = False
        pDocument = New PrintDocument()
        pDocument.DefaultPageSettings = ps
        ' Mono's preview does not turn a landscape page, and CUPS turns a landscape print's pages
        ' after the first once more: the document gets the paper already turned.
        If ps.Landscape And Environment.OSVersion.Platform <> PlatformID.Win32NT Then
            pDocument.DefaultPageSettings = ps.Clone()
            pDocument.DefaultPageSettings.Landscape = False
            pDocument.DefaultPageSettings.PaperSize = New PaperSize(ps.PaperSize.PaperName, ps.PaperSize.Height, ps.PaperSize.Width)
        End If
        AddHandler pDocument.PrintPage, AddressOf pd_PrintPage
        AddHandler pDocument.BeginPrint, AddressOf pd_BeginPrint
        AddHandler pDocument.EndPrint, AddressOf pd_endPrint
        If ms = "p" Then
            pDocument.Print()
        Else
            pvv.Document = pDocument
            pvv.ShowDialog()
        End If
    End Sub
End Class
