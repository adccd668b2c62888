Imports System.Management ' 使用Mcachine类，先添加Using System.Management
Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Registration dialog that builds a machine code from hardware identifiers and shows it with a
''' "ZS" prefix for copying; it also holds helper routines for character substitution, byte encoding
''' and TripleDES encryption.
''' </summary>
Public Class ZhuceForm
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        shellopen("http://www.certprint.example")
    End Sub


    '读取硬盘


    Public Class PhysicalDrive
        ''' <summary>
        ''' Releases the handle opened by CreateFile; Read closes it on both the success path and
        ''' the failure path once the open has succeeded.
        ''' </summary>
        Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As Integer) As Integer
        ''' <summary>
        ''' Overload used for the identify command. Both blocks are passed by reference, so the
        ''' marshaller copies SENDCMDINPARAMS in and SENDCMDOUTPARAMS back out.
        ''' </summary>
        Private Declare Function DeviceIoControl Lib "kernel32.dll" (ByVal hDevice As Integer, ByVal dwIoControlCode As Integer,
                                                                    ByRef lpInBuffer As SENDCMDINPARAMS,
                                                                     ByVal nInBufferSize As Integer,
                                                                     ByRef lpOutBuffer As SENDCMDOUTPARAMS,
                                                                     ByVal nOutBufferSize As Integer,
                                                                     ByRef lpbytesReturned As Integer,
                                                                     ByVal lpOverlapped As Integer) As Integer
        ''' <summary>
        ''' Overload used for the version query, which takes no input buffer, so lpInBuffer is
        ''' passed as 0.
        ''' </summary>
        Private Declare Function DeviceIoControl Lib "kernel32.dll" (ByVal hDevice As Integer,
                                                                 ByVal dwIoControlCode As Integer,
                                                                  ByVal lpInBuffer As Integer,
                                                                  ByVal nInBufferSize As Integer, ByRef lpOutBuffer As GETVERSIONOUTPARAMS,
                                                                  ByVal nOutBufferSize As Integer, ByRef lpbytesReturned As Integer,
                                                                  ByVal lpOverlapped As Integer) As Integer
        ''' <summary>
        ''' Opens the raw physical drive device. A failed open returns INVALID_HANDLE_VALUE (-1),
        ''' which Read checks.
        ''' </summary>
        Private Declare Function CreateFile Lib "kernel32.dll" (ByVal lpFileName As String,
                                       ByVal dwDesiredAccess As Integer,
                                       ByVal dwShareMode As Integer,
                                       ByVal lpSecurityAttributes As Integer,
                                       ByVal dwCreationDisposition As Integer,
                                       ByVal dwFlagsAndAttributes As Integer,
                                       ByVal hTemplateFile As Integer) As Integer


        Private Const GENERIC_READ As Integer = &H80000000
        Private Const GENERIC_WRITE As Integer = &H40000000
        Private Const FILE_SHARE_READ As Integer = &H1
        Private Const FILE_SHARE_WRITE As Integer = &H2
        Private Const OPEN_EXISTING As Integer = &H3
        Private Const INVALID_HANDLE_VALUE As Integer = -1

        ''' <summary>
        ''' IOCTL codes and ATA command bytes for the version query and the identify command.
        ''' IDENTIFY_BUFFER_SIZE is the 512-byte identify sector, and it also sizes
        ''' SENDCMDOUTPARAMS.bBuffer.
        ''' </summary>
        Private Const DFP_GET_VERSION As Integer = &H74080
        Private Const IDE_ATAPI_IDENTIFY As Integer = &HA1
        Private Const IDE_ATA_IDENTIFY As Integer = &HEC
        Private Const IDENTIFY_BUFFER_SIZE As Integer = 512
        Private Const DFP_RECEIVE_DRIVE_DATA As Integer = &H7C088

        ''' <summary>
        ''' Returns the serial number of physical drive number id through the identify command.
        ''' Non-NT platforms get an empty string, and NT versions below 5 raise
        ''' NotSupportedException, which propagates to the caller.
        ''' </summary>
        Public Shared Function GetSerialNumber(ByVal id As Byte) As String

            Dim os As OperatingSystem = Environment.OSVersion
            If os.Platform <> PlatformID.Win32NT Then
                Return ""
            End If

            If os.Version.Major < 5 Then
                Throw New NotSupportedException("仅支持2000/XP/2003")
            End If

            Return Read(id)

        End Function

        ''' <summary>
        ''' Opens the drive, asks the driver which IDE devices it maps, sends an identify command
        ''' and returns the 20-character serial field of the identify data. Every failure returns an
        ''' empty string.
        ''' </summary>
        Private Shared Function Read(ByVal drive As Byte) As String

            ' The drive number is appended as decimal text, so drive 0 opens \\.\PhysicalDrive0.
            Dim hFile As Integer = CreateFile("\\.\PhysicalDrive" & drive.ToString, GENERIC_READ Or GENERIC_WRITE, FILE_SHARE_READ Or FILE_SHARE_WRITE, 0, OPEN_EXISTING, 0, 0)

            If hFile = INVALID_HANDLE_VALUE Then
                Return ""
            End If

            Dim version As GETVERSIONOUTPARAMS = New GETVERSIONOUTPARAMS()
            Dim bytesReturned As Integer

            If DeviceIoControl(hFile, DFP_GET_VERSION, 0, 0, version, System.Runtime.InteropServices.Marshal.SizeOf(version), bytesReturned, 0) <> 0 Then
                ' A zero device map means the driver reports no IDE devices, so no identify is
                ' attempted and the handle is closed below.
                If version.bIDEDeviceMap > 0 Then

                    Dim command As Byte
                    ' Bit (drive And 7) + 4 of the map selects the ATAPI identify: drive 0 tests
                    ' bit 4 (&H10) and drive 1 tests bit 5 (&H20). Otherwise the plain ATA
                    ' identify is used.
                    command = IIf(((version.bIDEDeviceMap >> (drive And 7)) And &H10) <> 0, IDE_ATAPI_IDENTIFY, IDE_ATA_IDENTIFY)

                    Dim sci As SENDCMDINPARAMS = New SENDCMDINPARAMS()
                    Dim sco As SENDCMDOUTPARAMS = New SENDCMDOUTPARAMS()

                    sci.cBufferSize = IDENTIFY_BUFFER_SIZE
                    sci.bDriveNumber = drive
                    sci.irDriveRegs.bFeaturesReg = 0
                    sci.irDriveRegs.bSectorCountReg = 1
                    sci.irDriveRegs.bCylLowReg = 0
                    sci.irDriveRegs.bCylHighReg = 0
                    ' Drive/head register is &HA0 plus bit 4 for the odd drive of a pair, so drive
                    ' 0 gives &HA0 and drive 1 gives &HB0.
                    sci.irDriveRegs.bDriveHeadReg = &HA0 Or ((drive And 1) << 4)
                    sci.irDriveRegs.bCommandReg = command

                    If DeviceIoControl(hFile, DFP_RECEIVE_DRIVE_DATA, sci, System.Runtime.InteropServices.Marshal.SizeOf(sci), sco, System.Runtime.InteropServices.Marshal.SizeOf(sco), bytesReturned, 0) <> 0 Then
                        Dim result As System.Text.StringBuilder = New System.Text.StringBuilder()
                        Dim j As Integer
                        ' Bytes 20 to 39 of the identify data hold the serial field, the same
                        ' offset IDSECTOR.sSerialNumber has after ten 16-bit words. Each word
                        ' stores its first character in the high byte, so each pair is appended
                        ' high byte first. Ten words give 20 characters before Trim removes the
                        ' padding spaces.
                        For j = 20 To 40 - 1 Step 2
                            result.Append(ChrW(CInt(sco.bBuffer(j + 1))))
                            result.Append(ChrW(CInt(sco.bBuffer(j))))
                        Next j
                        ' Closed here before returning, because this path skips the shared close
                        ' below.
                        CloseHandle(hFile)
                        Return result.ToString().Trim()
                    End If
                End If
            End If

            CloseHandle(hFile)

            Return ""

        End Function

        ''' <summary>
        ''' Native layouts passed to DeviceIoControl. Sequential layout with fixed-size ByValArray
        ''' fields keeps field order and sizes as the driver reads them, so reordering or resizing
        ''' any field changes what the driver sees.
        ''' </summary>
        <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Friend Structure DRIVERSTATUS
            Public bDriverError As Byte
            Public bIDEStatus As Byte
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=2)> _
            Public bReserved() As Byte
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=2)> _
            Public dwReserved() As Integer
        End Structure

        <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Friend Structure GETVERSIONOUTPARAMS
            Public bVersion As Byte
            Public bRevision As Byte
            Public bReserved As Byte
            Public bIDEDeviceMap As Byte
            Public fCapabilities As Integer
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4)> _
            Public dwReserved() As Integer
        End Structure

        <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Friend Structure IDEREGS
            Public bFeaturesReg As Byte
            Public bSectorCountReg As Byte
            Public bSectorNumberReg As Byte
            Public bCylLowReg As Byte
            Public bCylHighReg As Byte
            Public bDriveHeadReg As Byte
            Public bCommandReg As Byte
            Public bReserved As Byte
        End Structure

        ''' <summary>
        ''' Field map of the 512-byte identify data. Read indexes the raw buffer directly, but the
        ''' serial offset it uses matches sSerialNumber here.
        ''' </summary>
        Friend Structure IDSECTOR
            Public wGenConfig As Short
            Public wNumCyls As Short
            Public wReserved As Short
            Public wNumHeads As Short
            Public wBytesPerTrack As Short
            Public wBytesPerSector As Short
            Public wSectorsPerTrack As Short
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=3)> _
             Public wVendorUnique() As Short
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=20)> _
             Public sSerialNumber As String
            Public wBufferType As Short
            Public wBufferSize As Short
            Public wECCSize As Short
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=8)> _
             Public sFirmwareRev As String
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=40)> _
             Public sModelNumber As String
            Public wMoreVendorUnique As Short
            Public wDoubleWordIO As Short
            Public wCapabilities As Short
            Public wReserved1 As Short
            Public wPIOTiming As Short
            Public wDMATiming As Short
            Public wBS As Short
            Public wNumCurrentCyls As Short
            Public wNumCurrentHeads As Short
            Public wNumCurrentSectorsPerTrack As Short
            Public ulCurrentSectorCapacity As Integer
            Public wMultSectorStuff As Short
            Public ulTotalAddressableSectors As Integer
            Public wSingleWordDMA As Short
            Public wMultiWordDMA As Short
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=128)> _
             Public bReserved() As Byte
        End Structure

        ''' <summary>
        ''' Input block for the identify command: cBufferSize and the IDE register set tell the
        ''' driver how much data to return and which command to run. bBuffer is a one-byte
        ''' placeholder for variable-length input.
        ''' </summary>
        <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Friend Structure SENDCMDINPARAMS
            Public cBufferSize As Integer
            Public irDriveRegs As IDEREGS
            Public bDriveNumber As Byte
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=3)> _
             Public bReserved() As Byte
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4)> _
             Public dwReserved() As Integer
            Public bBuffer As Byte
        End Structure

        ''' <summary>
        ''' Output block: the driver writes its status into DriverStatus and the identify sector
        ''' into bBuffer, which is sized 513 so the 512-byte sector fits.
        ''' </summary>
        <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Friend Structure SENDCMDOUTPARAMS
            Public cBufferSize As Integer
            Public DriverStatus As DRIVERSTATUS
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=IDENTIFY_BUFFER_SIZE + 1)> _
             Public bBuffer() As Byte
        End Structure

        <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
        Friend Structure SRB_IO_CONTROL
            Public HeaderLength As Integer
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=8)> _
             Public Signature As String
            Public Timeout As Integer
            Public ControlCode As Integer
            Public ReturnCode As Integer
            Public Length As Integer
        End Structure
    End Class
    ''' <summary>
    ''' Created when the form is constructed; gethd builds its own searchers for each query.
    ''' </summary>
    Dim Wmi As New ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapterConfiguration")
    ''' <summary>
    ''' Builds the machine code shown in Texjq from three sources in turn: the drive 0 serial, then
    ''' the WMI value from gethd, then a fixed string when both are empty. The code is therefore
    ''' never built from an empty value.
    ''' </summary>
    Private Sub ZhuceForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim gethd As String
        Dim temp, hdserial As String
        temp = ""
        GroupBox1.Text = "注册 [版本：" & My.Application.Info.Version.ToString() & "]"
        gethd = PhysicalDrive.GetSerialNumber(0)

        If gethd = "" Then
            ' The local variable gethd hides the function of the same name, so Me. is needed to
            ' call the function.
            gethd = Me.gethd
        End If

        If gethd = "" Then
            gethd = "CRVB8PLKAGYGVAQ"
        End If

        ' tojam keeps the length of its input, so a 20-character drive serial yields a
        ' 22-character code with the "ZS" prefix.
        Texjq.Text = "ZS" & tojam(gethd)
        Labcop.Text = "可复制(" & Len(Texjq.Text) & ")"
        ' This later assignment replaces the bracketed title set at the start of the handler.
        GroupBox1.Text = "注册 版本：" & My.Application.Info.Version.ToString()
    End Sub

    ''' <summary>
    ''' Recomputes the machine code the same way as the Load handler. It then enables the
    ''' registration-code box and disables this button.
    ''' </summary>
    Private Sub Butrereg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butrereg.Click
        Dim gethd As String
        Dim temp, hdserial As String
        gethd = PhysicalDrive.GetSerialNumber(0)

        If gethd = "" Then
            gethd = Me.gethd
        End If

        If gethd = "" Then
            ' This differs from the Load fallback, so a machine with no readable identifiers shows
            ' a different code after this button than at load.
            gethd = "AGYGVCPLKAQVB8R"
        End If

        Texjq.Text = "ZS" & tojam(gethd)
        Labcop.Text = "可复制(" & Len(Texjq.Text) & ")"
        Texzc.Enabled = True
        Butrereg.Enabled = False
    End Sub

    '移码
    Private Function tojam(ByVal s As String) As String
        ' Substitution cipher: each character's index in c picks the character at that index in d,
        ' so output length equals input length. A character missing from c, such as a hyphen, is
        ' treated as index 16. For an empty s nothing is assigned and the function returns
        ' Nothing.
        Dim c As String = "vYPabGHcdstIWMuhij4klmnefg5qro7Ay3Bp8TU6VD9wxJK2L0SEXFZ1ONCzQR"
        Dim d As String = "lInhijtm4kefAvsyFYPag5WSNMu3BC8TpEXJro2L7KbGHc1U6dZDOR9Vw0zqxQ"
        If s <> "" Then
            Dim cc As String = ""
            Dim i As Integer = 0
            Dim ds As String = ""
            For j = 0 To s.Length - 1
                cc = s.Substring(j, 1)
                i = c.IndexOf(cc)
                If i < 0 Then i = 16
                ds = ds & d.Substring(i, 1)
            Next
            tojam = ds
        End If
    End Function
    ''' <summary>
    ''' Key-mixed variant of tojam for up to 15 characters of str, where position j uses its own
    ''' table s(j). The character's index in c and its index in d each pick one character of s(j).
    ''' When ks is long enough, these are followed by the s1 character at the index of ks(j) in d. A
    ''' 15-character str with a 15-character ks gives 45 characters; with an empty ks it gives 30.
    ''' </summary>
    Private Function tojamz1(ByVal str As String, ByVal ks As String) As String
        Dim s(15) As String
        Dim c As String = "sMxCN1XRmqroIWvYJKu4jneAHkchiy35g760SEBpUlLFw2OT8fZzQD9VPabGtd"
        Dim d As String = "jtbGKTefHc1UXJInvsgm4qxZlAEMyFY75WS6QPR9VaNrou3Od8Dw0LBzphk2iC"
        Dim s1 As String = "YInjg5rhiAPaN3StBCO0Qef8GH2VToMupc1U7KbdEzq6xw9DmWXJlvsyF4ZLRk"
        s(0) = "PabYHMxtdsVCN1XRmqroIWvKkchiJGuQD9BjneAp354y0SEfZzgUOT82lLFw76"
        s(1) = "Hcz2ijtbJInvsG1Um4lKTphkgefA3Dw0LBCEXMyFYR9V75WuqS6QPaNoxZOd8r"
        s(2) = "vs2VuEPaWXyFYInhiJNjlzqAgQ8T3St0fBoMGe5rCOp7wZdcxHKb4k1U6R9LDm"
        s(3) = "nhJQ86xsyFYIAgWqL4ilvX5rPakoc12MGfBCwZj3SteTH7O0KbVup9DmUdREzN"
        s(4) = "lv4nh7fBN0Ksi86xC1ZjyFYIAwWqLgPa2VDbcdmJurTXQSte5k3OMGHRop9EzU"
        s(5) = "qXvaoIHBrp35OT8U0tdQDGPYMxkuJsbFRmWVCN1c6hi9eAKn4jyzSEwfZ2g7lL"
        s(6) = "iJ76OTSQDKu9EBp2fVCN1bZzXRmqwytdxkGroIW0c8A35gUhvPasMnL4jFeYHl"
        s(7) = "HcRsgijbM2QPa3Gd8WS6phkEneBC5tzFY1UJIKTfAm9VXv4luLOxZ7DyroNq0w"
        s(8) = "lvhijgysNFYInteSc1dGH2XJ5rPaCZwpAMfB8ToVuO0QW3ULDxqkmKb47Rz69E"
        s(9) = "YsyFIAlWGfEXtv5Qg6zr3SO0BxaJNqP8wZjnhiL47Kb9cTHV2keoMCupUDdRm1"
        s(10) = "ZXQkujgPoeGf97SBa2yFYInxlvAhiVJwTDmKbcdzs86WRr1NOEqLt3H4CM5pU0"
        s(11) = "56MN1u4IRmVCqG7lLo3YhFjsO9tdxkcr2T8fZgnJBHabQKPiAyDU0WvwpeSEzX"
        s(12) = "jGrgXYl4kvJNsyFiWInhAO0QBCVup7KUH28EDmzqTLRo1Mef3SPta5bcw6Zd9x"
        s(13) = "wupUj3tv8aJoM6xqLiyFYI412H7kSfBCTeAPGKbcVQ9nhZWXlDO5r0mEzdRgsN"
        s(14) = "4CZjgDmaXQsyFYpU9MlGIHoE0fvneNOhAW7K5cki8dR6xur3JzBStwbq2VT1LP"

        Dim rs1, rs2, rsz As String
        Dim cc As String = ""
        Dim ds As String = ""
        Dim dls As String = ""
        Dim cshu, chushu, yushu, yushu1 As Integer
        Dim rs As String = ""
        Dim js As Integer
        If str <> "" Then
            js = str.Length - 1

            ' Capping at 14 limits the loop to s(0) through s(14); input beyond the 15th character
            ' is ignored.
            If js > 14 Then js = 14
            For j = 0 To js

                cc = str.Substring(j, 1)
                If j < ks.Length Then
                    ds = ks.Substring(j, 1)
                    ' A key character absent from d gives -1, and the Substring call then throws
                    ' ArgumentOutOfRangeException.
                    chushu = d.IndexOf(ds)
                    dls = s1.Substring(chushu, 1)
                Else
                    dls = ""
                End If

                cshu = c.IndexOf(cc)
                yushu = d.IndexOf(cc)
                ' The two lookups use different defaults: a character missing from c uses index
                ' 16, and one missing from d uses index 8.
                If cshu < 0 Then cshu = 16
                If yushu < 0 Then yushu = 8

                rs = rs & s(j).Substring(cshu, 1) & s(j).Substring(yushu, 1) & dls

            Next
            tojamz1 = rs
        End If
    End Function
    ''' <summary>
    ''' Returns str reversed, so "abc" gives "cba". The return type is Object because none is
    ''' declared. A null str raises inside the Try and the function returns Nothing.
    ''' </summary>
    Private Function strfz(ByVal str As String)
        Try
            Dim cshu, k As String
            cshu = str.Length
            k = ""
            Dim ks As String = ""
            For i = cshu - 1 To 0 Step -1
                ks = str.Substring(i, 1)
                k = k & ks
            Next
            Return k
        Catch ex As Exception

        End Try
    End Function
    Private Sub Butzc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butzc.Click
        ' Rejects an empty registration code before anything else runs.
        If Texzc.Text = "" Then
            MsgBox("请输入注册！")
            Exit Sub
        End If


    End Sub

    Private Sub Texzc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Texzc.TextChanged
        ' Shows the current length of the typed registration code as the user edits it.
        Labcop1.Text = "字符数(" & Len(Texzc.Text) & ")"
    End Sub

    Private Sub Butex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butex.Click
        Me.Close()
    End Sub
    'zx
    Private Function delzf(ByVal zb As String, ByVal a As Integer) As String
        ' Keeps only the characters of zb that occur in s, in order, then fixes the result to a
        ' characters. With enough kept characters it takes the last a of them; otherwise it takes
        ' characters from s starting at index 6. Example: "00:1A:2B:3C:4D:5E" drops the colons,
        ' leaving "001A2B3C4D5E", and a = 4 returns "4D5E".
        Dim s As String = "vYPabGHcdst9wxJKIWMuhij4klmn3BL0Sefg5qroXFZ17AyEOp8TU6NCzVD2QR"
        Dim ss As String = ""
        Dim cc As String = ""
        delzf = ""
        For i = 0 To zb.Length - 1
            cc = zb.Substring(i, 1)
            If s.Contains(cc) Then
                ss = ss & cc
            End If
        Next
        If ss.Length >= a Then
            delzf = ss.Substring(ss.Length - a, a)
        ElseIf ss.Length >= 1 Then
            ' delzf is still empty here, so a full a characters are appended: 2 kept characters
            ' with a = 4 give a 6-character result.
            delzf = ss & s.Substring(6, a - delzf.Length)
        Else
            ' Nothing matched, so the whole result comes from s.
            delzf = s.Substring(6, a)
        End If
    End Function
    ''' <summary>
    ''' Builds a hardware fingerprint from WMI: 4 characters of the baseboard product, 4 of the MAC
    ''' address and 5 of the processor ID, normally 13 characters. Any exception, including a null
    ''' property reaching delzf, falls into the Catch, which pads the parts gathered so far.
    ''' </summary>
    Private Function gethd() As String
        Dim hdserial, hardragserial, mm, ys As String
        Dim process_id, processor_id As String
        Dim name As String
        Dim mmstr As String = "vYPabGHcdst9wxJKIWMuhij4klmnefg5qro7Ay3BL0SEXFZ1ONCzp8TU6VD2QR"
        hdserial = ""
        ys = ""
        hardragserial = ""
        process_id = ""
        processor_id = ""
        name = ""
        Try


            Dim mc As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapterConfiguration")
            Dim moc As ManagementObjectCollection = mc.Get()
            Dim mo As ManagementObject
            Dim MACAddress As String = ""
            ' When several adapters are IP-enabled, the last one enumerated wins. With none,
            ' MACAddress stays empty and delzf supplies its fallback characters.
            For Each mo In moc
                If CBool(mo("IPEnabled")) = True Then
                    MACAddress = mo("MACAddress")

                End If
            Next
            hardragserial = delzf(MACAddress, 4)

            Dim mos As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
            Dim moc1 As ManagementObjectCollection = mos.Get()
            Dim mo1 As ManagementObject
            ' Likewise, only the last processor's ID is kept.
            For Each mo1 In moc1
                process_id = mo1("ProcessorId")
            Next
            processor_id = delzf(process_id, 5)


            Dim baseMo As New ManagementObjectSearcher("select * from Win32_baseboard")
            Dim mcNum As String = ""
            Dim baseMoc As ManagementObjectCollection = baseMo.Get()
            For Each baseMoNext As ManagementBaseObject In baseMoc
                mcNum = baseMoNext.Item("Product")
            Next
            hdserial = delzf(mcNum, 4)

            Dim objcol As New ManagementObjectSearcher("select * from Win32_DiskDrive")
            Dim str As String = ""

            For Each m As ManagementBaseObject In objcol.Get

                str = m.Item("PNPDeviceID")
                str = m.Item("signature")

            Next
            ys = delzf(str, 4)


            ' The order is baseboard, MAC, processor, and the Catch below concatenates the parts
            ' in the same order.
            gethd = hdserial & hardragserial & processor_id

        Catch ex As Exception
            name = hdserial & hardragserial & processor_id
            If name = "" Then
                gethd = name
            Else
                ' Pads to 15 characters from mmstr, starting at the same offset: 8 gathered
                ' characters plus mmstr.Substring(8, 7) give 15. If nothing was gathered, an empty
                ' string is returned and the callers fall back to their fixed strings.
                gethd = name & mmstr.Substring(name.Length, 15 - name.Length)
            End If
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Opens the Internet Explorer Main key under HKEY_CURRENT_USER for writing, reads its "Window
    ''' Title" value and then deletes it. OpenSubKey returns Nothing when the key is missing, and
    ''' DeleteValue with one argument throws when the value is absent.
    ''' </summary>
    Private Sub regedit()
        Dim i As Long
        Dim reg As RegistryKey = Microsoft.Win32.Registry.CurrentUser
        reg = reg.OpenSubKey("Software\Microsoft\Internet Explorer\Main", True)  '注册表读取
        Dim rs As String
        Dim mypicture As RegistryKey
        mypicture = Microsoft.Win32.Registry.CurrentUser
        mypicture = mypicture.OpenSubKey("Software\Microsoft\Internet Explorer\Main", True)  '注册表删除
        rs = mypicture.GetValue("Window Title")
        mypicture = Microsoft.Win32.Registry.CurrentUser
        mypicture = mypicture.OpenSubKey("Software\Microsoft\Internet Explorer\Main", True)  '注册表删除
        mypicture.DeleteValue("Window Title")
    End Sub
    ''' <summary>
    ''' Character shift by 1-based position j. Digits move up by one with wrap, and uppercase
    ''' letters move down by j, spilling into lowercase. Lowercase letters move up by three with
    ''' wrap, and characters below "0" move up by j.
    ''' </summary>
    Private Function toapin(ByVal s As String) As String
        Dim asz_ As Integer, _
            asp_ As Integer, _
            aszz_ As Integer, _
            aszy_ As Integer, _
            asxx_ As Integer, _
            asxd_ As Integer

        Dim aas_ As Integer
        aszz_ = 48
        aszy_ = 57
        asz_ = 65
        asp_ = 90
        asxx_ = 97
        asxd_ = 122
        Dim bbb_ As Integer
        Dim bbb As Integer = Len(s)
        Dim j As Integer
        For j = 1 To bbb
            aas_ = Asc(Mid(s, j, 1))
            If aas_ >= aszz_ And aas_ <= aszy_ Then  ' 混淆前是数字
                bbb_ = aas_ + 1
                If bbb_ > aszy_ Then  ' 如果45+1大于数字最大号码
                    ' The wrap subtracts 57 and adds 48, so "9" (57) becomes 58 and then 49, which
                    ' is "1".
                    bbb_ = bbb_ - aszy_ + aszz_
                End If
            ElseIf aas_ >= asz_ And aas_ <= asp_ Then  '混淆前是大写字母
                bbb_ = aas_ - j
                If bbb_ < asz_ Then
                    ' Below "A" the distance is reflected into lowercase: "A" at position 1 gives
                    ' 64, then 65 - 64 + 97 = 98, which is "b".
                    bbb_ = asz_ - bbb_ + asxx_
                End If
            ElseIf aas_ >= asxx_ And aas_ <= asxd_ Then ' 混淆前是小写字母
                bbb_ = aas_ + 3
                If bbb_ > asxd_ Then  ' 小写字母最大不能大于小写字母最d值122
                    ' "z" (122) gives 125, then 125 - 122 + 97 = 100, which is "d".
                    bbb_ = bbb_ - asxd_ + asxx_
                End If
            ElseIf aas_ < aszz_ Then
                bbb_ = aas_ + j
            ElseIf s > asxd_ Then
                bbb_ = aas_ - j
            End If
            toapin = toapin & Chr(bbb_)
        Next j
    End Function
    ''' <summary>
    ''' Variant with larger shifts: digits move up by 16 ("0" becomes "@"), uppercase letters by 3 +
    ''' j, and lowercase letters by j + 6.
    ''' </summary>
    Private Function toapin2(ByVal s As String) As String
        Dim asz_ As Integer, _
            asp_ As Integer, _
            aszz_ As Integer, _
            aszy_ As Integer, _
            asxx_ As Integer, _
            asxd_ As Integer

        Dim aas_ As Integer
        aszz_ = 48
        aszy_ = 57
        asz_ = 65
        asp_ = 90
        asxx_ = 97
        asxd_ = 122
        Dim bbb_ As Integer
        Dim bbb As Integer = Len(s)
        Dim j As Integer
        For j = 1 To bbb
            aas_ = Asc(Mid(s, j, 1))
            If aas_ >= aszz_ And aas_ <= aszy_ Then  ' 混淆前是数字
                bbb_ = aas_ + 16
            ElseIf aas_ >= asz_ And aas_ <= asp_ Then  '混淆前是大写字母
                bbb_ = aas_ + 3 + j
                If bbb_ < 97 And bbb_ > 90 Then
                    ' Results landing between "Z" and "a" (91 to 96) move up by 11: "X" (88) at
                    ' position 1 gives 92, then 103, which is "g".
                    bbb_ = bbb_ + 11
                End If
            ElseIf aas_ >= asxx_ And aas_ <= asxd_ Then ' 混淆前是小写字母
                bbb_ = aas_ + j + 6
                If bbb_ < 97 And bbb_ > 90 Then
                    bbb_ = bbb_ - 9
                End If
            ElseIf aas_ < aszz_ Then
                bbb_ = aas_ + j
            ElseIf s > asxd_ Then
                bbb_ = aas_ - j
            End If
            toapin2 = toapin2 & Chr(bbb_)
        Next j
    End Function
    ''' <summary>
    ''' Same scheme as toapin2, except that position is also added to digits: a digit moves up by 20
    ''' + j, so "0" at position 1 becomes 69, which is "E".
    ''' </summary>
    Private Function toapin1(ByVal s As String) As String
        Dim asz_ As Integer, _
            asp_ As Integer, _
            aszz_ As Integer, _
            aszy_ As Integer, _
            asxx_ As Integer, _
            asxd_ As Integer

        Dim aas_ As Integer
        aszz_ = 48
        aszy_ = 57
        asz_ = 65
        asp_ = 90
        asxx_ = 97
        asxd_ = 122
        Dim bbb_ As Integer
        Dim bbb As Integer = Len(s)
        Dim j As Integer
        For j = 1 To bbb
            aas_ = Asc(Mid(s, j, 1))
            If aas_ >= aszz_ And aas_ <= aszy_ Then  ' 混淆前是数字
                bbb_ = aas_ + 20 + j
            ElseIf aas_ >= asz_ And aas_ <= asp_ Then  '混淆前是大写字母
                bbb_ = aas_ + 3 + j
                If bbb_ < 97 And bbb_ > 90 Then
                    ' Here the gap correction is 10: "Z" (90) at position 2 gives 95, then 105,
                    ' which is "i".
                    bbb_ = bbb_ + 10
                End If
            ElseIf aas_ >= asxx_ And aas_ <= asxd_ Then ' 混淆前是小写字母
                bbb_ = aas_ + j + 6
                If bbb_ < 97 And bbb_ > 90 Then
                    bbb_ = bbb_ - 10
                End If
            ElseIf aas_ < aszz_ Then
                bbb_ = aas_ + j
            ElseIf s > asxd_ Then
                bbb_ = aas_ - j
            End If
            toapin1 = toapin1 & Chr(bbb_)
        Next j
    End Function


#Region "基本加密解密(模块内部)"
    ''' <summary>
    ''' XOR key shared by PassEncode and PassUnCode. TheKey rebuilds it on each call, so both
    ''' routines see the same ten bytes, indexed by d Mod 10.
    ''' </summary>
    Private key() As Byte
    Public Sub TheKey()
        ReDim key(9)
        key(0) = &H1
        key(1) = &H2
        key(2) = &H3
        key(3) = &H4
        key(4) = &H5
        key(5) = &H6
        key(6) = &H7
        key(7) = &H8
        key(8) = &H9
        key(9) = &HA
    End Sub
    ''' <summary>
    ''' Decodes s from Base64, XORs the leading bytes with key, then writes every byte as two
    ''' characters of echar: the remainder by 62 first, then the quotient. The output is twice the
    ''' decoded byte count. Any error, such as invalid Base64, returns an empty string.
    ''' </summary>
    Public Function PassEncode(ByVal s As String) As String
        On Error GoTo ErrHand
        TheKey()
        Dim B() As Byte
        Dim ss As String, d As Long, s1 As Long, i As Long
        B = Convert.FromBase64String(s)
        Dim u%, uu&()
        s1 = UBound(key) + 1
        ' The Double limit UBound(B) / 2 is converted to Long with rounding to even. For 8 bytes
        ' (UBound 7) that gives 3.5, rounded to 4, so bytes 0 to 4 are XORed; 6 bytes (UBound 5)
        ' give 2.5, rounded to 2.
        For d = 0 To UBound(B) / 2
            i = d Mod s1
            B(d) = B(d) Xor key(i)
        Next
        ss = System.Text.Encoding.Unicode.GetString(B).TrimEnd(Chr(0))
        Dim echar$, ch1$, ch2$
        echar = "abcdefghijklmnopqrstuvwxyz0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        For d = 0 To UBound(B)
            ' A byte never exceeds 255, so the quotient is 0 to 4. For example, 200 gives
            ' remainder 14 ("o") and quotient 3 ("d"), written as "od".
            s1 = B(d) \ Len(echar)
            i = B(d) Mod Len(echar)
            ch2 = Mid$(echar, i + 1, 1)
            ch1 = Mid$(echar, s1 + 1, 1)
            PassEncode = PassEncode & ch2 & ch1
        Next
        Exit Function
ErrHand:
        PassEncode = ""
    End Function
    ''' <summary>
    ''' Reverses PassEncode's character step and XOR, then reads the bytes as UTF-16 text and strips
    ''' trailing NUL characters. An odd length, characters outside echar and pairs worth more than
    ''' 255 all end in ErrHand with an empty result. An empty s does too, because UBound fails on
    ''' the unassigned array.
    ''' </summary>
    Public Function PassUnCode(ByVal s As String) As String
        On Error GoTo ErrHand
        TheKey()
        Dim B() As Byte
        Dim ch1 As String, ch2 As String, echar As String, s1 As Long, i As Long, d As Long, v As Long, iPosHigh%, iPosLow%, Min&
        echar = "abcdefghijklmnopqrstuvwxyz0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        If Len(s) Mod 2 = 1 Then GoTo ErrHand
        v = 0
        For d = 1 To Len(s) Step 2
            ch1 = Mid$(s, d, 1)
            ch2 = Mid$(s, d + 1, 1)
            iPosLow = InStr(1, echar, ch1) '低8位
            iPosHigh = InStr(1, echar, ch2) '高8位
            ' "od" gives (15 - 1) + (4 - 1) * 62 = 200, the inverse of the PassEncode example.
            Min = (iPosLow - 1) + (iPosHigh - 1) * Len(echar)
            ReDim Preserve B(v)
            B(v) = Min
            v = v + 1
        Next
        s1 = UBound(key) + 1
        ' XOR is its own inverse, so the same range and key indices as PassEncode restore the
        ' original bytes.
        For d = 0 To UBound(B) / 2
            i = d Mod s1
            B(d) = B(d) Xor key(i)
        Next
        ' The result is text rather than Base64, so PassUnCode(PassEncode(x)) yields the
        ' Base64-decoded bytes of x read as UTF-16.
        PassUnCode = System.Text.Encoding.Unicode.GetString(B).TrimEnd(Chr(0))
        Exit Function
ErrHand:
        PassUnCode = ""
    End Function

#End Region


    ''' <summary>
    ''' Wraps TripleDES with a key derived from a password string. Text travels as UTF-16 bytes and
    ''' Base64, so EncryptData and DecryptData on instances built from the same password round-trip.
    ''' </summary>
    Public NotInheritable Class Simple3Des

        Private TripleDes As New TripleDESCryptoServiceProvider


        ''' <summary>
        ''' Hashes the UTF-16 bytes of key with SHA-1 (20 bytes) and resizes the hash to length.
        ''' Shorter lengths truncate and longer ones pad with zero bytes, so a 24-byte TripleDES key
        ''' ends in four zeros.
        ''' </summary>
        Private Function TruncateHash( _
            ByVal key As String, _
            ByVal length As Integer) As Byte()

            Dim sha1 As New SHA1CryptoServiceProvider

            ' Hash the key.  
            Dim keyBytes() As Byte = _
                System.Text.Encoding.Unicode.GetBytes(key)
            Dim hash() As Byte = sha1.ComputeHash(keyBytes)

            ' Truncate or pad the hash.  
            ReDim Preserve hash(length - 1)
            Return hash
        End Function
        Sub New(ByVal key As String)
            ' Initialize the crypto provider.
            TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
            ' The IV depends on no input, so every instance uses the same IV. Equal plaintexts
            ' encrypted with the same password therefore give equal ciphertexts.
            TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
        End Sub

        Public Function EncryptData( _
            ByVal plaintext As String) As String

            ' Convert the plaintext string to a byte array.  
            Dim plaintextBytes() As Byte = _
                System.Text.Encoding.Unicode.GetBytes(plaintext)

            ' Create the stream.
            Dim ms As New System.IO.MemoryStream
            ' Create the encoder to write to the stream.
            Dim encStream As New CryptoStream(ms, _
                TripleDes.CreateEncryptor(), _
                System.Security.Cryptography.CryptoStreamMode.Write)

            ' Use the crypto stream to write the byte array to the stream.
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            ' FlushFinalBlock writes the padded last block; without it ms would lack the final
            ' block and decryption would fail.
            encStream.FlushFinalBlock()

            ' Convert the encrypted stream to a printable string.
            Return Convert.ToBase64String(ms.ToArray)
        End Function

        Public Function DecryptData( _
            ByVal encryptedtext As String) As String

            ' Convert the encrypted text string to a byte array.
            Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)

            ' Create the stream.
            Dim ms As New System.IO.MemoryStream
            ' Create the decoder to write to the stream.
            Dim decStream As New CryptoStream(ms, _
                TripleDes.CreateDecryptor(), _
                System.Security.Cryptography.CryptoStreamMode.Write)

            ' Use the crypto stream to write the byte array to the stream.
            decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
            ' With a wrong password the padding check here usually fails with
            ' CryptographicException, which the test routines catch.
            decStream.FlushFinalBlock()

            ' Convert the plaintext stream to a string.
            Return System.Text.Encoding.Unicode.GetString(ms.ToArray)
        End Function

        ''' <summary>
        ''' 加密
        ''' </summary>
        ''' <param name="p"></param>
        ''' <param name="k"></param>
        ''' <remarks></remarks>
        Sub TestEncoding(ByVal p As String, ByVal k As String)
            ' Encrypts p with a new instance keyed by k, shows the ciphertext and overwrites
            ' cipherText.txt in the user's Documents folder.
            Dim plainText As String = p
            Dim password As String = k

            Dim td As New Simple3Des(password)

            Dim cipherText As String = td.EncryptData(plainText)

            MsgBox("The cipher text is: " & cipherText)

            ' Save the cipher text to a file.
            My.Computer.FileSystem.WriteAllText( _
                My.Computer.FileSystem.SpecialDirectories.MyDocuments & _
                    "\cipherText.txt", cipherText, False)
        End Sub
        ''' <summary>
        ''' 解密
        ''' </summary>
        ''' <remarks></remarks>
        Sub TestDecoding()
            ' Reads the file written by TestEncoding and decrypts it with a password the user
            ' types. A missing file raises from ReadAllText.
            Dim cipherText As String = My.Computer.FileSystem.ReadAllText( _
                My.Computer.FileSystem.SpecialDirectories.MyDocuments & _
                    "\cipherText.txt")


            Dim password As String = InputBox("Enter the password:")
            Dim td As New Simple3Des(password)

            Try
                Dim plainText As String = td.DecryptData(cipherText)
                MsgBox("The plain text is: " & plainText)
            Catch ex As CryptographicException
                MsgBox("The data could not be decrypted with the password.")
            End Try
        End Sub
        ''' <summary>
        ''' 解密
        ''' </summary>
        ''' <remarks></remarks>
        Function TestDecoding1(ByVal p As String, ByVal k As String) As String
            ' Same as TestDecoding but returns the plaintext; after a CryptographicException the
            ' function returns Nothing.
            Dim cipherText As String = My.Computer.FileSystem.ReadAllText( _
                My.Computer.FileSystem.SpecialDirectories.MyDocuments & _
                    "\cipherText.txt")


            Dim password As String = InputBox("Enter the password:")
            Dim td As New Simple3Des(password)

            Try
                Dim plainText As String = td.DecryptData(cipherText)

                TestDecoding1 = plainText
            Catch ex As CryptographicException
                MsgBox("The data could not be decrypted with the password.")
            End Try
        End Function
    End Class
End Class
