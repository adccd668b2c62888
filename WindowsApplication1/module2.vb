' Shared helpers and module-level state for a program that lays out text and images from templates
' and fills them from Excel sheets. xmlread loads a template XML file into opmbxx and a list of
' mydx items, and docxml writes the same element layout back, so both must use the same element
' names. The Excel readers use the module-level strConn, which GetExcelSheetNames builds from a
' file's extension or readsz loads from saved settings; it must be set before any sheet query
' runs. The rest are small helpers for string trimming, grid binding, a MAC-derived string and
' opening paths.
Imports System.Xml
Imports System.IO
Imports System.Data.OleDb
Module Module2
    ''' <summary>
    ''' One layout item of a template; xmlread and docxml map each field to one child element of a
    ''' dx node (xl to lx, siz to dw/dh, tex to dtx, cl to dcol, imeph to img, tagst to tag, fot to
    ''' dfont, cor to dcor).
    ''' </summary>
    Public Structure mydx
        Dim xl As String
        Dim siz As Size
        Dim top As Single
        Dim lef As Single
        Dim fot As Font
        Dim cor As Color
        Dim tex As String
        Dim cl As Integer
        Dim imeph As String
        Dim tagst As String
        Dim nyr As String '年月日
        Dim alm As String '相册
        Dim notexbk As Boolean '不能带出背景图片  2010.4.13
        Dim zpblsf As Integer '加载图片时，图片等比缩放.  2010.12.4
    End Structure
    ''' <summary>
    ''' Template-wide settings kept as text, stored under the bmxx element; zkm is written and read
    ''' as the element kzm and zoom as zom.
    ''' </summary>
    Public Structure mymbxx
        Dim pw, ph, lac, pho, phocol, zkm, zoom As String
    End Structure
    ''' <summary>
    ''' Holds a pair of alignment codes, each 0 to 2, as filled in by gedueflr.
    ''' </summary>
    Public Structure fomt
        Dim la, a As Integer
    End Structure
    Public coltype() As String
    Public frow As Integer
    Public lrow As Integer
    Public actable As String = ""
    Public acbm As String = ""
    Public extable As DataTable
    Public sxtable As DataTable
    Public extablek As DataTable
    Public sxtablek As DataTable
    Public rac As Integer = 1
    Public qsrow As Integer = 2
    Public d As mydx
    Public d1 As mydx
    Public d2 As mydx
    Public mbxx As mymbxx
    Public opmbxx As mymbxx
    Public fom As fomt
    Public format1 As New StringFormat(StringFormatFlags.NoClip)
    Public format2 As New StringFormat(StringFormatFlags.NoClip)
    Public format3 As New StringFormat(StringFormatFlags.NoClip)
    Public format4 As New StringFormat(StringFormatFlags.NoClip)
    Public format5 As New StringFormat(StringFormatFlags.NoClip)
    Public format6 As New StringFormat(StringFormatFlags.NoClip)
    Public format7 As New StringFormat(StringFormatFlags.NoClip)
    Public format8 As New StringFormat(StringFormatFlags.NoClip)
    Public format9 As New StringFormat(StringFormatFlags.NoClip)
    Public fdr As New ArrayList
    Private ftyb As FontStyle = FontStyle.Bold
    Private ftyi As FontStyle = FontStyle.Italic
    Private ftys As FontStyle = FontStyle.Strikeout
    Private ftyr As FontStyle = FontStyle.Regular
    Private ftyu As FontStyle = FontStyle.Underline
    ''' <summary>
    ''' The index in this array is the style number stored in a template's dfont text: 0 Regular, 1
    ''' Bold, 2 Italic, 3 Strikeout, 4 Underline.
    ''' </summary>
    Private fsty() As FontStyle = {ftyr, ftyb, ftyi, ftys, ftyu}
    Public dxr As New ArrayList
    Public dxr1 As New ArrayList
    Public dxr2 As New ArrayList
    Public ybt As String = ""
    Public fbt As String = ""
    Public strConn As String = ""
    Public jetaec As String = ""
    Public expath As String = ""
    Public exsheet As String = ""
    Public ybtk As String = ""
    Public fbtk As String = ""
    Public opexce As Boolean = False
    ''' <summary>
    ''' Tab plus line feed, used to put the saved path on its own line in docxml's message.
    ''' </summary>
    Public hcf As String = vbTab + vbLf
    Public csrjstr As String = "亲爱的朋友，请您注册此软件！联系 QQ 10000001 注册后本提示不显示！"
    Public csrjstr1 As String = "成志软件 www.solnorex.example 注册后本提示不显示！"
    Public notcxzc As Boolean = True
    ''' <summary>
    ''' Fills fdr with the nine alignments that the codes 0 to 8 stand for: the code's row (code \ 3)
    ''' gives the line alignment la and its column (code Mod 3) the alignment a, each Near, Center
    ''' or Far.
    ''' </summary>
    Public Sub gedueflr()
        ' Clearing first keeps fdr at exactly nine entries however often this runs, so the code is
        ' also the index; for example code 5 gives la 1 and a 2.
        fdr.Clear()
        For code As Integer = 0 To 8
            Dim f As fomt
            f.la = code \ 3
            f.a = code Mod 3
            fdr.Add(f)
        Next
    End Sub
    ''' <summary>
    ''' Trims st, then drops one trailing f if present; delast(" a,b, ", ",") gives "a,b". Only one
    ''' character is compared, and st must be non-empty after trimming because Mid with a start of 0
    ''' raises.
    ''' </summary>
    Public Function delast(ByVal st As String, ByRef f As String) As String
        st = st.Trim
        If Mid(st, Len(st), 1) = f Then
            Return Mid(st, 1, Len(st) - 1)
        Else
            Return st
        End If
    End Function
    ''' <summary>
    ''' Trims st, then drops one leading f if present; delfirst(",a,b", ",") gives "a,b".
    ''' </summary>
    Public Function delfirst(ByVal st As String, ByRef f As String) As String
        st = st.Trim
        If Mid(st, 1, 1) = f Then
            Return Mid(st, 2, Len(st) - 1)
        Else
            Return st
        End If
    End Function
    ''' <summary>
    ''' Builds a new string from s without any character that occurs anywhere in d; delx("12:34-5",
    ''' ":-") gives "12345".
    ''' </summary>
    Public Function delx(ByVal s As String, ByVal d As String) As String
        Dim rsr As String = ""
        Dim j As Integer
        Dim k As String
        For j = 1 To s.Length
            k = Mid(s, j, 1)
            If d.Contains(k) Then

            Else
                rsr += k
            End If
        Next
        Return rsr
    End Function
    ''' <summary>
    ''' An error shows its message. The Finally block still calls disp and sets column 1 to width 0,
    ''' so that column stays hidden even when binding fails.
    ''' </summary>
    Public Sub getable1(ByRef s As String)
        Try

            Dim bx As DataTable

            ' The query text s goes to ClassDB.GetDataSet and the table it returns is bound to
            ' Grid1 on the default Form1 instance.
            bx = ClassDB.GetDataSet(s)
            Form1.Grid1.SetDataBinding(bx)

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

            ClassDB.disp()
            Form1.Grid1.Column(1).Width = 0
        End Try


    End Sub
    ''' <summary>
    ''' Returns the MAC address of a network adapter with its colons removed, or a fixed string when
    ''' no IP-enabled adapter is found.
    ''' </summary>
    Public Function wkdz() As String
        Dim mySearcher As New System.Management.ManagementObjectSearcher( _
                "SELECT * FROM Win32_NetworkAdapterConfiguration")
        Dim o As System.Management.ManagementObject
        Dim ds As String, dz As String
        Dim sd As Integer
        Dim b As Boolean
        Dim emc As System.Management.ManagementObjectCollection.ManagementObjectEnumerator = Nothing
        wkdz = ""
        Try
            emc = mySearcher.Get().GetEnumerator()
            ' Each IP-enabled adapter overwrites ds, so the last one enumerated is the one used.
            While emc.MoveNext()
                o = CType(emc.Current, System.Management.ManagementObject)
                b = o.Item("IPEnabled")
                If b = True Then
                    ds = o.Item("MACAddress")
                End If
            End While
        Finally
            If Not (emc Is Nothing) Then CType(emc, IDisposable).Dispose()
        End Try
        ' ds starts as Nothing, and VB compares Nothing equal to "", so the fixed string is
        ' returned when the loop found no enabled adapter.
        If ds = "" Then
            wkdz = "A6D3F8E9G5V4"
            Exit Function
        Else
            ' Copies every character but ":"; "00:1A:2B:3C:4D:5E" becomes "001A2B3C4D5E".
            For i = 1 To Len(ds)
                dz = Mid(ds, i, 1)
                If Not dz = ":" Then
                    wkdz += dz
                End If
            Next
        End If

    End Function
    'VB.NET获取EXCEL 所有的sheet和列 
    Public Function GetExcelSheetNames(ByVal excelFile As String, ByVal jet As Boolean) As String()
        '创建excel连接
        Dim ExcelConn As OleDb.OleDbConnection = Nothing
        Dim sheetsTable As DataTable = Nothing
        Dim klen As Integer, strh As String
        Dim str As String = excelFile
        ' The extension is everything after the last dot; for "book.xls" the length is 8, the dot
        ' is at 4, so klen is 3 and strh is "xls".
        klen = str.Length - (str.LastIndexOf(".") + 1) ' Obtain the length of the file's extension.
        strh = str.Substring(str.LastIndexOf(".") + 1, klen) ' Obtain the extension.
        Try
            ' Only the exact spellings "xls"/"XLS" and "xlsx"/"XLSX" match; a mixed-case extension
            ' or any other type leaves strConn as it was. For .xls the jet flag picks the Jet 4.0
            ' provider, otherwise ACE 12.0; .xlsx always uses ACE. HDR=NO makes the first row
            ' data, not column names.
            If strh = "xls" Or strh = ("xls").ToUpper Then

                If jet Then
                    strConn = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & excelFile & ";Extended Properties='Excel 8.0; HDR=NO; IMEX=1'"

                Else
                    strConn = "Provider=Microsoft.Ace.OleDb.12.0;data source=" & excelFile & ";Extended Properties='Excel 12.0; HDR=NO; IMEX=1'"

                End If

            End If
            If strh = "xlsx" Or strh = ("xlsx").ToUpper Then

                strConn = "Provider=Microsoft.Ace.OleDb.12.0;data source=" & excelFile & ";Extended Properties='Excel 12.0; HDR=NO; IMEX=1'"

            End If
            ' strConn is left set after this call, and the sheet query functions below rely on it.
            ExcelConn = New OleDb.OleDbConnection(strConn)
            ExcelConn.Open() ' Connection open.
            sheetsTable = ExcelConn.GetOleDbSchemaTable( _
                           OleDbSchemaGuid.Tables, Nothing)

            If sheetsTable Is Nothing Then Return Nothing

            ' Add the sheet name to the string array.
            Dim ExcelSheets(sheetsTable.Rows.Count - 1) As String
            Dim i As Integer = 0
            For Each drExcelSheet As DataRow In sheetsTable.Rows

                ' Names are returned as the provider reports them, which for worksheets usually
                ' end in "$"; the query functions wrap them in brackets.
                ExcelSheets(i) = drExcelSheet("TABLE_NAME").ToString

                i += 1

            Next
            Return ExcelSheets

        Catch
            ' Any failure, from opening the connection to reading the schema, yields Nothing; the
            ' Finally block still closes the connection and disposes the table.
            Return Nothing
        Finally
            ' Clean up.
            If Not ExcelConn Is Nothing Then
                ExcelConn.Close()
                ExcelConn.Dispose()
            End If
            If Not sheetsTable Is Nothing Then sheetsTable.Dispose()

        End Try

    End Function
    ''' <summary>
    ''' Reads a whole sheet through the connection string in strConn, so GetExcelSheetNames or
    ''' readsz must have set it first. On error it shows the message and returns Nothing.
    ''' </summary>
    Public Function GetExcelToDataTableBySheet(ByVal FileFullPath As String, ByVal SheetName As String) As DataTable
        Try

            Using conn As New OleDbConnection(strConn)
                conn.Open()

                Dim dsxsl As New DataSet
                ' The adapter opens nothing itself here because conn is already open; the fill
                ' names its table after the sheet, and Tables(0) is that table.
                Dim oleDaxsl As New OleDbDataAdapter(String.Format("SELECT * FROM [{0}]", SheetName), conn)
                oleDaxsl.Fill(dsxsl, SheetName)
                conn.Close()
                Return dsxsl.Tables(0)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Function
    Public Function TjGetExcelToDataTableBySheet(ByVal FileFullPath As String, ByVal SheetName As String, ByVal fidname As String) As DataTable
        Try
            ' Counts rows per distinct value of column fidname, with the count in the column 总数;
            ' values A, A, B give the rows (A, 2) and (B, 1).
            Dim ssql = "select [" & fidname & "], count([" & fidname & "]) as 总数 from [" & SheetName & "] GROUP BY " & fidname

            Using conn As New OleDbConnection(strConn)

                conn.Open()
                Dim dsxsl As New DataSet
                Dim oleDaxsl As New OleDbDataAdapter(ssql, conn)
                oleDaxsl.Fill(dsxsl, SheetName)
                conn.Close()
                Return dsxsl.Tables(0)
            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Returns the sheet rows that satisfy the condition wherst, read through strConn; on error it
    ''' shows the message and returns Nothing.
    ''' </summary>
    Public Function SxGetExcelToDataTableBySheet(ByVal FileFullPath As String, ByVal SheetName As String, ByVal wherst As String) As DataTable
        Try

            ' wherst is appended as written, so it must be a valid condition for the provider.
            Dim sqlstr = "select * from [" & SheetName & "] where " & wherst

            Using conn As New OleDbConnection(strConn)

                conn.Open()
                Dim dsxsl As New DataSet
                Dim oleDaxsl As New OleDbDataAdapter(sqlstr, conn)
                oleDaxsl.Fill(dsxsl, SheetName)
                conn.Close()
                Return dsxsl.Tables(0)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Same query as GetExcelToDataTableBySheet, but with no Try block, so exceptions reach the
    ''' caller instead of a message box.
    ''' </summary>
    Public Function GetExcelToDataTableBySheet1(ByVal FileFullPath As String, ByVal SheetName As String) As DataTable



        Using conn As New OleDbConnection(strConn)
            conn.Open()
            Dim dsxsl As New DataSet
            Dim oleDaxsl As New OleDbDataAdapter(String.Format("SELECT * FROM [{0}]", SheetName), conn)
            oleDaxsl.Fill(dsxsl, SheetName)
            conn.Close()
            Return dsxsl.Tables(0)
        End Using
    End Function
    ''' <summary>
    ''' Loads the saved sheet name, file name, provider choice and connection string from the
    ''' per-user VB settings store, each defaulting to "" when never saved.
    ''' </summary>
    Public Sub readsz()
        Try
            ybt = GetSetting("zsdy", "jdtbale", "sheet", "")
            fbt = GetSetting("zsdy", "jdtbale", "fname", "")
            jetaec = GetSetting("zsdy", "jetaec", "fname", "")
            strConn = GetSetting("zsdy", "jdtbale", "strcon", "")

        Catch ex As Exception
            ' On failure only ybt and fbt are reset; jetaec and strConn keep whatever was read
            ' before the error.
            ybt = ""
            fbt = ""
        End Try
    End Sub
    Public Function xmlread(ByVal pt As String) As ArrayList
        ' With Resume Next, a missing node or bad value skips just that line, so loading continues
        ' with the affected field left as it was.
        On Error Resume Next
        Dim xdc As XmlDocument = New XmlDocument
        xdc.Load(pt)
        Dim root As XmlNode = xdc.DocumentElement
        Dim al As XmlNode = root.SelectSingleNode("descendant::bmxx")
        Dim h As Integer = 0
        Dim t As Single
        ' Template-wide settings go straight into the global opmbxx, not into the returned list.
        opmbxx.pw = al.SelectSingleNode("./pw").InnerText
        opmbxx.ph = al.SelectSingleNode("./ph").InnerText
        opmbxx.lac = al.SelectSingleNode("./lac").InnerText
        opmbxx.pho = al.SelectSingleNode("./pho").InnerText
        opmbxx.phocol = al.SelectSingleNode("./phocol").InnerText
        opmbxx.zkm = al.SelectSingleNode("./kzm").InnerText '默认 方向
        opmbxx.zoom = al.SelectSingleNode("./zom").InnerText '无用 保留 2010.3.1
        Dim dxar As New ArrayList
        ' dx is declared once outside the loop; Add stores a copy of the structure, but a field
        ' whose node is missing in a later item keeps the value from the item before it.
        Dim dx As New mydx
        Dim dxxx As XmlNode = root.SelectSingleNode("descendant::dxxx")
        For Each dxnd As XmlNode In dxxx.ChildNodes

            dx.xl = dxnd.SelectSingleNode("./lx").InnerText
            dx.top = dxnd.SelectSingleNode("./top").InnerText
            dx.lef = dxnd.SelectSingleNode("./lef").InnerText
            dx.siz.Width = dxnd.SelectSingleNode("./dw").InnerText
            dx.siz.Height = dxnd.SelectSingleNode("./dh").InnerText
            dx.tex = dxnd.SelectSingleNode("./dtx").InnerText
            dx.cl = dxnd.SelectSingleNode("./dcol").InnerText
            dx.imeph = dxnd.SelectSingleNode("./img").InnerText
            dx.tagst = dxnd.SelectSingleNode("./tag").InnerText
            Dim fot As String = dxnd.SelectSingleNode("./dfont").InnerText

            Dim dft As Font
            If fot <> "" Then

                ' The text is "name,size,styleIndex", e.g. "Arial,12,1" gives Arial 12 point Bold
                ' via fsty(1); an empty text leaves fot unchanged.
                Dim fsr() = fot.Split(",")
                Dim fsil As Integer = Val(fsr(2))
                Dim fsize As Single = fsr(1)
                dft = New Font(fsr(0), fsize, fsty(fsil))
                dx.fot = dft
            End If

            Dim cor As String = dxnd.SelectSingleNode("./dcor").InnerText
            If Not cor = "" Then
                ' The text is "A,R,G,B" as docxml writes it; the third and fourth fields are
                ' passed third and fourth to FromArgb, so "255,255,0,0" gives opaque red whatever
                ' the local variable names.
                Dim sr() As String = cor.Split(",")
                Dim a, r, g, b As Integer
                a = sr(0)
                r = sr(1)
                b = sr(2)
                g = sr(3)
                Dim dcor As Color = Color.FromArgb(a, r, b, g)
                dx.cor = dcor
            End If
            dx.nyr = dxnd.SelectSingleNode("./nyr").InnerText
            dx.alm = dxnd.SelectSingleNode("./alm").InnerText

            ' Converts the saved text "True" or "False" back to a Boolean, and the zpblsf text to
            ' an integer.
            dx.notexbk = dxnd.SelectSingleNode("./notexbk").InnerText '2010.4.13 
            dx.zpblsf = dxnd.SelectSingleNode("./zpblsf").InnerText '2010.12.4 
            dxar.Add(dx)
        Next
        Return dxar
    End Function
    Public Sub docxml(ByVal xx As mymbxx, ByVal dxx As ArrayList, ByVal pths As String)
        Try
            Dim xdc As XmlDocument = New XmlDocument
            Dim s As New System.Text.StringBuilder
            ' The declared gb2312 encoding is what XmlDocument.Save uses when writing the file.
            s.Append("<?xml version=""1.0"" encoding=""gb2312""?> ")
            s.Append("<mybb>")
            s.Append("</mybb>")
            xdc.LoadXml(s.ToString)
            ' The result is mybb holding bmxx with the template settings, then dxxx with one dx
            ' element per item; xmlread expects exactly these element names.
            Dim root As XmlNode = xdc.DocumentElement
            Dim b As XmlElement = xdc.CreateElement("bmxx")
            Dim dxxx As XmlElement = xdc.CreateElement("dxxx")
            Dim pw As XmlElement = xdc.CreateElement("pw")
            pw.InnerText = xx.pw
            b.AppendChild(pw)
            Dim ph As XmlElement = xdc.CreateElement("ph")
            ph.InnerText = xx.ph
            b.AppendChild(ph)
            Dim lac As XmlElement = xdc.CreateElement("lac")
            lac.InnerText = xx.lac
            b.AppendChild(lac)
            Dim pho As XmlElement = xdc.CreateElement("pho")
            pho.InnerText = xx.pho
            b.AppendChild(pho)
            Dim phocol As XmlElement = xdc.CreateElement("phocol")
            phocol.InnerText = xx.phocol
            b.AppendChild(phocol)
            Dim zkm As XmlElement = xdc.CreateElement("kzm")
            zkm.InnerText = xx.zkm
            b.AppendChild(zkm)
            Dim zomopa As XmlElement = xdc.CreateElement("zom")

            zomopa.InnerText = xx.zoom
            b.AppendChild(zomopa)
            root.AppendChild(b)
            Dim dd, dxl, top, lef As XmlElement
            Dim cln As Integer = 1
            ' Every item in dxx must be a mydx with a non-Nothing font, since fot.Style and
            ' fot.Name are read below; otherwise the exception is shown and no file is saved.
            For Each dx As mydx In dxx
                dd = xdc.CreateElement("dx")
                dd.SetAttribute("id", cln)
                dxl = xdc.CreateElement("lx")
                dxl.InnerText = dx.xl
                dd.AppendChild(dxl)
                lef = xdc.CreateElement("lef")
                lef.InnerText = dx.lef
                dd.AppendChild(lef)
                top = xdc.CreateElement("top")
                top.InnerText = dx.top
                dd.AppendChild(top)
                dxl = xdc.CreateElement("dw")
                dxl.InnerText = dx.siz.Width
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("dh")
                dxl.InnerText = dx.siz.Height
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("dtx")
                dxl.InnerText = dx.tex
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("dcol")
                dxl.InnerText = dx.cl
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("dfont")
                Dim fslb As String = ""
                ' Only a single style matches an entry of fsty; Bold plus Italic matches none, so
                ' fslb stays "" and xmlread's Val("") turns it back into index 0, Regular.
                For k = fsty.GetLowerBound(0) To fsty.GetUpperBound(0)
                    If dx.fot.Style = fsty(k) Then
                        fslb = k
                        Exit For
                    End If
                Next
                dxl.InnerText = dx.fot.Name & "," & dx.fot.Size & "," & fslb
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("dcor")
                ' Written in A,R,G,B order to match the field order xmlread passes to FromArgb.
                dxl.InnerText = dx.cor.A & "," & dx.cor.R & "," & dx.cor.G & "," & dx.cor.B
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("img")
                dxl.InnerText = dx.imeph
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("tag")
                dxl.InnerText = dx.tagst
                dd.AppendChild(dxl)
                cln = cln + 1
                dxxx.AppendChild(dd)
                '新增属性记录 20100118
                dxl = xdc.CreateElement("nyr")
                dxl.InnerText = dx.nyr
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("alm")
                dxl.InnerText = dx.alm
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("notexbk") '2010.4.13 
                dxl.InnerText = dx.notexbk
                dd.AppendChild(dxl)
                dxl = xdc.CreateElement("zpblsf") '2010.12.4 
                dxl.InnerText = dx.zpblsf
                dd.AppendChild(dxl)
                cln = cln + 1
                dxxx.AppendChild(dd)
            Next
            root.AppendChild(dxxx)
            ' Save replaces any existing file at pths, then the message shows the path on its own
            ' line.
            xdc.Save(pths)
            MsgBox("保存成功" + hcf + pths)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a web address or a file with the program the desktop gives it: Process.Start, or
    ''' xdg-open where the platform cannot start it that way (Mono off Windows).
    ''' </summary>
    Public Sub shellopen(ByVal pth As String)
        Try
            System.Diagnostics.Process.Start(pth)
        Catch ex As System.ComponentModel.Win32Exception
            System.Diagnostics.Process.Start("xdg-open", pth)
        End Try
    End Sub

End Module
