''' <summary>
''' Loads a Motorola S-record firmware file into a flat byte image, forces a target CRC-32 into the
''' end of the image, writes the image back out as text S-records and programs it into the radio
''' over the serial port. UpgradeFirmware calls Process_srec, which calls Replace_CRC32,
''' ProcessFlash and Flash_it in that order; they all share Srec_image, LastRecord and Start_of_App
''' as module state. There are two CRC-32 paths: table-driven routines that leave their result in
''' crc32Result after CRC32Initialize, and bit-serial routines (clk, clkrev, crcupdate,
''' crcupdate_array) that work on r_uinteger. Each device frame is ASCII hex text ending with the
''' bit-serial CRC of a byte array, and success is judged from the short reply that SendFChar leaves
''' in Echo.
''' </summary>
Module Flashing_Firmware

    ''' <summary>
    ''' First address of the application range. Replace_CRC32 writes the bytes from here to
    ''' LastRecord and stores this value big-endian at LastRecord-15..LastRecord-12; ProcessFlash
    ''' and Flash_it start their records and sectors here.
    ''' </summary>
    Public Start_of_App As Integer = &HA000
    ''' <summary>
    ''' Target CRC-32 as hex text. Replace_CRC32 left-pads it to 8 digits, stores it big-endian at
    ''' LastRecord-11..LastRecord-8 and then forces the CRC of the range to equal it. hex2decimal
    ''' accepts only uppercase digits, so lowercase digits here would parse as -9999.
    ''' </summary>
    Public u32wantedcrc As String = "00000100"
    ''' <summary>
    ''' Flat image indexed by target address. Process_srec sets indexes 0 to 1048575 to FF before
    ''' loading, so an address that no record covers reads as erased flash.
    ''' </summary>
    Public Srec_image(0 To 1048576) As Byte
    Public sData As String
    ''' <summary>
    ''' Register constant for clk and clkrev. For an odd register, XORing gf, shifting right and
    ''' setting bit 31 gives the same value as shifting right and XORing 0xEDB88320, the constant
    ''' CRC32Initialize uses, so the bit-serial and table routines follow the same CRC-32.
    ''' </summary>
    Public gf As UInteger = &HDB710641UI
    Public buffer As String
    ''' <summary>
    ''' Result of the table-driven routines; it is held as a Double, so it is converted back to an
    ''' integer for each And and Xor.
    ''' </summary>
    Public crc32Result As Double
    ''' <summary>
    ''' Filled by CRC32Initialize; only entries 0 to 255 are written and read.
    ''' </summary>
    Public crc32Table(0 To 256) As Double
    Private fileNo As Short
    Public checksum, check_nonFF As Double
    ''' <summary>
    ''' LastRecord is the highest image address that any S2 or S3 data byte was stored to; every
    ''' later step treats Start_of_App..LastRecord inclusive as the firmware range.
    ''' </summary>
    Public PflashAddress, SerialPort1_Write_Length, LastRecord As Integer
    Public print_debug As Boolean
    ''' <summary>
    ''' Shift register for the bit-serial CRC. Callers set it to FFFFFFFF, feed bytes through
    ''' crcupdate or crcupdate_array, then invert it; nothing else resets it between uses.
    ''' </summary>
    Public r_uinteger As UInteger
    Public DoFlash As Boolean = True
    Public OutFilename, path As String
    Private StatusBarUpdates As Boolean

    ''' <summary>
    ''' Parses the file line by line into Srec_image, checking each record's checksum, then runs the
    ''' CRC patch, text export and flashing. A range or checksum error shows a message and returns
    ''' before those steps, so Flash_result stays False.
    ''' </summary>
    Public Sub Process_srec(ByVal File_name As String)
        Dim lrecord, lbyte, lchkSum, lbounds, recordByte, lrecordnumber As Integer
        Dim strLine, datapair As String
        Dim sr As System.IO.StreamReader
        Dim i As Integer
        For i = 0 To 1048575
            Srec_image(i) = &HFF
        Next
        LastRecord = 0
        lbyte = 0
        lrecord = 0
        DiskLayer.FileName = File_name
        If DiskLayer.FileName = "" Then GoTo ErrHandler
        sr = My.Computer.FileSystem.OpenTextFileReader(DiskLayer.FileName)
        ' Both header lines are dropped unchecked, so a data record on either would be lost;
        ' lrecordnumber, used in the error messages, reaches 2 on the third file line.
        strLine = sr.ReadLine ' 1st line garbage
        strLine = sr.ReadLine ' 1st line garbage
        lrecordnumber = 1
        Do Until sr.EndOfStream = True
            strLine = sr.ReadLine
            lrecordnumber = lrecordnumber + 1
            ' Once any byte at or above 0x7FFFC has been stored, every remaining line is skipped
            ' without parsing or checksum checks; the record that crossed the limit is still
            ' stored in full.
            If LastRecord >= &H7FFFC Then GoTo skip_address
            ' S2 layout: characters 3-4 hold the byte count, 5-10 a 24-bit address, then data
            ' pairs and a final checksum pair. Other record types such as S0 or S7 match neither
            ' branch and are ignored.
            If Mid(strLine, 1, 2) = "S2" Then
                datapair = Mid(strLine, 3, 2)
                ' Example: a count of 0x14 (20) covers 3 address bytes, 16 data bytes and the
                ' checksum, so 16 data bytes are read.
                lbounds = hex2numDbl(datapair) - 4  'remove three address bytes and checksum
                datapair = UCase(Mid(strLine, 5, 6))
                PflashAddress = hex2numDbl(datapair)
                lrecord = PflashAddress
                If PflashAddress = &H1FFFC Then PflashAddress = &H1FFFC
                ' The running sum starts with the count byte and the three address bytes, because
                ' the S-record checksum covers them as well as the data.
                lchkSum = hex2numDbl(Mid(strLine, 3, 2)) + hex2numDbl(Mid(strLine, 5, 2)) + hex2numDbl(Mid(strLine, 7, 2)) + hex2numDbl(Mid(strLine, 9, 2))
                lbyte = 0
                For i = 0 To (lbounds - 1)
                    datapair = Mid(strLine, 11 + lbyte, 2)
                    recordByte = hex2numDbl(datapair)
                    lchkSum = lchkSum + recordByte
                    If PflashAddress < 0 Or PflashAddress > UBound(Srec_image) Then
                        MsgBox("Address out of range at line =" & Str(lrecordnumber) & ". Address =0x" & Hex(PflashAddress))
                        GoTo ErrHandler
                    End If
                    Srec_image(PflashAddress) = CByte(hex2numDbl(UCase(Mid(strLine, 11 + lbyte, 2))))
                    If PflashAddress > LastRecord Then LastRecord = PflashAddress
                    PflashAddress = PflashAddress + 1
                    lbyte = lbyte + 2
                Next
                datapair = Mid(strLine, 11 + lbyte, 2)
                recordByte = hex2numDbl(datapair)
                ' A record is valid when count, address, data and checksum bytes sum to FF in the
                ' low byte. Example: count 05, address 00 A0 00 and data 12 sum to B7; a checksum
                ' of 48 gives B7 + 48 + 1 = 100, which masks to 0.
                lchkSum = (lchkSum + recordByte + 1) And &HFF
                If lchkSum <> 0 Then
                    MsgBox("Failed Checksum at line =" & Str(lrecordnumber) & ". Address =0x" & Hex(lrecord))
                    GoTo ErrHandler
                End If
            ElseIf Mid(strLine, 1, 2) = "S3" Then
                datapair = Mid(strLine, 3, 2)
                lbounds = hex2numDbl(datapair) - 5 'remove four address bytes and checksum
                datapair = UCase(Mid(strLine, 5, 8))
                PflashAddress = hex2numDbl(datapair)
                ' Such records are skipped whole, so their checksums are never checked.
                If PflashAddress > &H1FF00000 Then 'Silently discard from Mem-Manager etc
                    GoTo skip_address
                End If
                ' Same checksum rule as S2 with a fourth address byte included; data pairs start
                ' at character 13.
                lchkSum = hex2numDbl(Mid(strLine, 3, 2)) + hex2numDbl(Mid(strLine, 5, 2)) + hex2numDbl(Mid(strLine, 7, 2)) + hex2numDbl(Mid(strLine, 9, 2)) + hex2numDbl(Mid(strLine, 11, 2))
                lrecord = PflashAddress
                lbyte = 0
                For i = 0 To (lbounds - 1)
                    datapair = Mid(strLine, 13 + lbyte, 2)
                    recordByte = hex2numDbl(datapair)
                    lchkSum = lchkSum + recordByte
                    If PflashAddress < 0 Or PflashAddress > UBound(Srec_image) Then
                        MsgBox("Address out of range at line =" & Str(lrecordnumber) & ". Address =0x" & Hex(PflashAddress))
                        GoTo ErrHandler
                    End If
                    Srec_image(PflashAddress) = CByte(hex2numDbl(UCase(Mid(strLine, 13 + lbyte, 2))))
                    If PflashAddress > LastRecord Then LastRecord = PflashAddress
                    PflashAddress = PflashAddress + 1
                    lbyte = lbyte + 2
                Next
                datapair = Mid(strLine, 13 + lbyte, 2)
                recordByte = hex2numDbl(datapair)

                lchkSum = (lchkSum + recordByte + 1) And &HFF
                If lchkSum <> 0 Then
                    MsgBox("Failed Checksum at line =" & Str(lrecordnumber) & ". Address =0x" & Hex(lrecord))
                    GoTo ErrHandler
                End If
            End If
skip_address:
        Loop
        sr.Close()
        ' Order matters: the image tail is patched before ProcessFlash writes the text copy and
        ' Flash_it sends it, so both carry the forced CRC.
        Replace_CRC32()
        ProcessFlash()
        Flash_it()

Cleanup:
        Exit Sub
' The error path only closes the reader; none of the later steps run.
ErrHandler:
        If sr IsNot Nothing Then sr.Close()
        Exit Sub

    End Sub
    ''' <summary>
    ''' Rewrites four bytes near the end of the range so that the CRC-32 of Start_of_App..LastRecord
    ''' equals u32wantedcrc. It works on a string copy of the range read back from crc32.bin and
    ''' mirrors each change into Srec_image. The range must hold at least 16 bytes, because j - 8
    ''' must be a valid string position.
    ''' </summary>
    Public Sub Replace_CRC32()
        Dim i As Integer
        Dim clength, x1, x2, x4, x5, x6, x7 As Long
        Dim ByteW8 As Byte
        Dim tempFilename As String
        Dim j As Integer
        Dim xu32wantedcrc, xshower As String
        'recode for binary file read/write
        tempFilename = MyPath & "\crc32.bin"

        CRC32Initialize()
        CalcSrec_imageCrc32()

        'write file first, crc inside array should be FFF FFF etc

        Try
            ' Kill throws when the file does not exist yet; the empty Catch lets that case
            ' continue.
            Kill(tempFilename)
        Catch ex As Exception
        End Try

        ' File number 3 is fixed for both writes here, so no other open file may use number 3
        ' while this runs.
        FileOpen(3, tempFilename, OpenMode.Binary)

        For x1 = Start_of_App To LastRecord  'LastRecord memory available
            ByteW8 = Srec_image(x1)
            FilePut(3, ByteW8)
        Next x1
        FileClose(3)

        ' Writes and reads file to get length from length directly from file

        funcGetfile(tempFilename)
        ' i equals LastRecord - Start_of_App + 1, and buffer position p holds image address
        ' Start_of_App + p - 1; that is why position j - 4 = i - 11 maps to LastRecord - 11 below.
        i = Len(buffer)

        'Seem a bit odd, but easier to modify the buffer rather than S record.  The last 7 bytes are not part of the actual CRC
        j = (i - 7)
        ' Tail layout by buffer position: j-8..j-5 hold Start_of_App, j-4..j-1 hold the wanted
        ' CRC, both big-endian; j..j+3 are adjusted below; j+4..i keep the last four loaded bytes.
        ' Example: "00000100" is stored as 00 00 01 00.
        xu32wantedcrc = Right("00000000" & u32wantedcrc, 8)
        Mid(buffer, j - 4, 1) = Chr(CInt(hex2decimal(Mid(xu32wantedcrc, 1, 2))))
        Mid(buffer, j - 3, 1) = Chr(CInt(hex2decimal(Mid(xu32wantedcrc, 3, 2))))
        Mid(buffer, j - 2, 1) = Chr(CInt(hex2decimal(Mid(xu32wantedcrc, 5, 2))))
        Mid(buffer, j - 1, 1) = Chr(CInt(hex2decimal(Mid(xu32wantedcrc, 7, 2))))

        Srec_image(LastRecord - 4 - 7) = CByte(hex2decimal(Mid(xu32wantedcrc, 1, 2)))
        Srec_image(LastRecord - 3 - 7) = CByte(hex2decimal(Mid(xu32wantedcrc, 3, 2)))
        Srec_image(LastRecord - 2 - 7) = CByte(hex2decimal(Mid(xu32wantedcrc, 5, 2)))
        Srec_image(LastRecord - 1 - 7) = CByte(hex2decimal(Mid(xu32wantedcrc, 7, 2)))

        xu32wantedcrc = Right("00000000" & Hex(Start_of_App), 8)
        Mid(buffer, j - 8, 1) = Chr(CInt(hex2decimal(Mid(xu32wantedcrc, 1, 2))))
        Mid(buffer, j - 7, 1) = Chr(CInt(hex2decimal(Mid(xu32wantedcrc, 3, 2))))
        Mid(buffer, j - 6, 1) = Chr(CInt(hex2decimal(Mid(xu32wantedcrc, 5, 2))))
        Mid(buffer, j - 5, 1) = Chr(CInt(hex2decimal(Mid(xu32wantedcrc, 7, 2))))

        Srec_image(LastRecord - 8 - 7) = CByte(hex2decimal(Mid(xu32wantedcrc, 1, 2)))
        Srec_image(LastRecord - 7 - 7) = CByte(hex2decimal(Mid(xu32wantedcrc, 3, 2)))
        Srec_image(LastRecord - 6 - 7) = CByte(hex2decimal(Mid(xu32wantedcrc, 5, 2)))
        Srec_image(LastRecord - 5 - 7) = CByte(hex2decimal(Mid(xu32wantedcrc, 7, 2)))

        'Now calulate crc

        r_uinteger = &HFFFFFFFFUI    'clear reg

        ' The register runs over the whole range from position 1, including the two new fields and
        ' the current values at j..j+3.
        crcupdate(buffer, i)
        r_uinteger = Not r_uinteger ' Invert all the bits

        'now append the required crc32 to the result

        r_uinteger = r_uinteger Xor (hex2decimal(Right("00000000" & u32wantedcrc, 8)))

        ' After inverting and XORing with the target, r_uinteger holds the difference between the
        ' actual and the wanted CRC. Each clkrev undoes one zero-bit clk step, and i - (j - 1) = 8
        ' bytes gives 64 steps, which carries that difference back to the register state just
        ' before position j.
        For x2 = 1 To (i - (j - 1)) * 8
            clkrev()                        ' zero msbits to get correct crc
        Next

        ' Hex digits 7-8 are the low register byte; because bits enter least significant first,
        ' that byte lines up with the first patched byte at j.
        xshower = (Right("00000000" & Hex(r_uinteger), 8))      'final crc on correct boundary


        ' All good next the 4 most significant bytes of the crc to find out required lsbytes
        x7 = CInt("&h" & Mid(xshower, 7, 2)) Xor Asc(Mid(buffer, (j + 0), 1))           'only for 32 bit crc
        x6 = CInt("&h" & Mid(xshower, 5, 2)) Xor Asc(Mid(buffer, (j + 1), 1))           'only for 32 bit crc
        x5 = CInt("&h" & Mid(xshower, 3, 2)) Xor Asc(Mid(buffer, (j + 2), 1))           'only for 32 bit crc
        x4 = CInt("&h" & Mid(xshower, 1, 2)) Xor Asc(Mid(buffer, (j + 3), 1))         'only for 32 bit crc


        ' Feeding the difference D as data over bytes j..j+3 changes the state after j+3 by 32
        ' forward steps of D, and the last 32 trailing steps bring that to 64 steps of D, which is
        ' exactly the difference found above, so the two cancel and the range's CRC becomes
        ' u32wantedcrc.
        Mid(buffer, j + 0, 1) = Chr(CInt(x7))  'here for 32
        Mid(buffer, j + 1, 1) = Chr(CInt(x6))  'here for 32
        Mid(buffer, j + 2, 1) = Chr(CInt(x5))  'here for 32
        Mid(buffer, j + 3, 1) = Chr(CInt(x4))  'here for 32

        xshower = Right(("00 " & Hex(x4)), 2) & Right(("00 " & Hex(x5)), 2) & Right(("00 " & Hex(x6)), 2) & Right(("00 " & Hex(x7)), 2)
        ' The same four bytes go into the image at LastRecord-7..LastRecord-4, matching buffer
        ' positions j..j+3.
        Srec_image(LastRecord + 0 - 7) = CByte(x7)
        Srec_image(LastRecord + 1 - 7) = CByte(x6)
        Srec_image(LastRecord + 2 - 7) = CByte(x5)
        Srec_image(LastRecord + 3 - 7) = CByte(x4)

        path = My.Application.Info.DirectoryPath
        tempFilename = MyPath & "\Newcrc32.bin"
        Try
            Kill(tempFilename)
        Catch ex As Exception
        End Try

        FileOpen(3, tempFilename, OpenMode.Binary)
        FilePut(3, buffer, , False)

        FileClose(3)

        'Read above file in again and test the crc32 to prove it worked
        funcGetfile(tempFilename)

        CRC32Initialize()
        GetBufferCrc32()
        clength = CLng(crc32Result)
Cleanup:
        Exit Sub
ErrHandler:
        GoTo Cleanup
    End Sub

    ''' <summary>
    ''' Builds the byte-wise table for the reflected CRC-32: each entry is its index shifted right
    ''' eight times, with the constant XORed in after every shift that dropped a 1 bit. ReDim
    ''' replaces the table on each call.
    ''' </summary>
    Public Sub CRC32Initialize()

        Dim ii As Integer
        Dim kk As Integer
        Dim crcconst As Long
        Dim tcrc1 As Long

        crcconst = &HEDB88320 'Polynomial (Big Endian) as reversed for LSB first

        ReDim crc32Table(0 To 256)

        For ii = 0 To 255
            tcrc1 = ii
            For kk = 8 To 1 Step -1
                If (tcrc1 And 1) Then
                    ' The masks clear bit 0 and keep the shifted value non-negative, which turns
                    ' the integer division into a logical right shift.
                    tcrc1 = ((tcrc1 And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                    tcrc1 = tcrc1 Xor crcconst
                Else
                    tcrc1 = ((tcrc1 And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                End If
            Next kk
            crc32Table(ii) = tcrc1
        Next ii
        Exit Sub

Cleanup:
        Exit Sub
ErrHandler:
        GoTo Cleanup
    End Sub
    ''' <summary>
    ''' Table CRC over Srec_image from index 0, not Start_of_App, through LastRecord. For each byte,
    ''' the table is indexed by the low register byte XOR the data byte, the register shifts right 8
    ''' bits, and the entry is XORed in. It needs CRC32Initialize first.
    ''' </summary>
    Public Sub CalcSrec_imageCrc32()
        Dim ii, ixor, byte1 As Long

        crc32Result = &HFFFFFFFF

        For ii = 0 To LastRecord
            byte1 = Srec_image(ii)

            ' And binds tighter than Xor in Visual Basic, so this is (crc32Result And FF) Xor
            ' byte1.
            ixor = crc32Result And &HFF Xor byte1
            crc32Result = ((crc32Result And &HFFFFFF00) \ 256) And &HFFFFFF

            crc32Result = crc32Result Xor crc32Table(ixor)
        Next ii

        crc32Result = Not crc32Result
        Exit Sub
Cleanup:
        Exit Sub
ErrHandler:
        GoTo Cleanup
    End Sub
    ''' <summary>
    ''' Same algorithm as CalcSrec_imageCrc32 over Start..LastRecord; the parameter hides the module
    ''' field, so the module's LastRecord is not changed.
    ''' </summary>
    Public Sub Calc_Crc32(ByVal Start As Long, ByVal LastRecord As Long)
        Dim ii, ixor, byte1 As Long

        crc32Result = &HFFFFFFFF

        For ii = Start To LastRecord
            byte1 = Srec_image(ii)

            ixor = crc32Result And &HFF Xor byte1
            crc32Result = ((crc32Result And &HFFFFFF00) \ 256) And &HFFFFFF

            crc32Result = crc32Result Xor crc32Table(ixor)
        Next ii

        crc32Result = Not crc32Result
        Exit Sub

Cleanup:
        Exit Sub
ErrHandler:
        GoTo Cleanup
    End Sub
    ''' <summary>
    ''' Loads a whole file into the module buffer as a string sized to LOF. It returns False if
    ''' opening or reading throws; Replace_CRC32 takes its lengths and positions from buffer
    ''' afterwards.
    ''' </summary>
    Public Function funcGetfile(ByVal sFile As String) As Boolean
        Dim fileNo As Short = CShort(FreeFile())
        Try
            FileOpen(fileNo, sFile, OpenMode.Binary)

            buffer = New String(" "c, CInt(LOF(fileNo)))
            'Get the File Content
            FileGet(fileNo, buffer)
            FileClose(fileNo)
            funcGetfile = True
        Catch ex As Exception
            funcGetfile = False
        End Try
    End Function
    ''' <summary>
    ''' Parses uppercase hex text most significant digit first: "1F" gives 1 * 16 + 15 = 31. Any
    ''' other character, lowercase included, stops the parse and returns -9999.
    ''' </summary>
    Public Function hex2decimal(ByRef hex As String) As Double
        Dim ip, length, i As Integer
        Const Hexadecimal_numbers As String = "0123456789ABCDEF"
        ip = 0
        For i = 1 To Len(hex)
            length = InStr(Hexadecimal_numbers, Mid(hex, i, 1))
            If length <> 0 Then
                ip = ip * 16 + (length - 1)
            Else
                ip = -9999
                Exit For
            End If
        Next
        hex2decimal = ip
    End Function
    ''' <summary>
    ''' Feeds the first len characters of pbuf, 1-based, bit by bit through clk with the least
    ''' significant bit first. It neither starts nor finishes the CRC: callers preset r_uinteger to
    ''' FFFFFFFF and invert it afterwards.
    ''' </summary>
    Public Sub crcupdate(ByVal pbuf As String, ByVal len As Integer)
        Dim j, data, bit As Integer
        j = 1
        While len
            data = CInt(Asc(Mid(pbuf, j, 1)))  'get the header
            j = j + 1
            For bit = 0 To 7
                clk(data And &H1) 'repeated shifting
                data = CInt(((CInt(data) And &HFFFFFFFEL) \ 2) And &H7FFFFFFF)           'or shift data right
            Next
            len -= 1
        End While
    End Sub
    ''' <summary>
    ''' One CRC step for one input bit: the bit is XORed into bit 0, the register shifts right, and
    ''' when the bit that fell out was 1 the polynomial is folded in through gf and bit 31.
    ''' </summary>
    Public Sub clk(ByVal i As UInteger)                 'routine that does the xoring and calculations
        r_uinteger = r_uinteger Xor i
        If (r_uinteger And &H1UI) <> 0 Then
            r_uinteger = r_uinteger Xor gf
            r_uinteger = ((r_uinteger And &HFFFFFFFEUI) \ 2) And &H7FFFFFFF
            r_uinteger = r_uinteger Or &H80000000UI
        Else
            r_uinteger = ((r_uinteger And &HFFFFFFFEUI) \ 2) And &H7FFFFFFF
        End If
    End Sub
    ''' <summary>
    ''' Inverse of clk(0). A set bit 31 can only come from the polynomial branch, so it is cleared,
    ''' the register is doubled and gf is XORed back, which restores the odd value; otherwise the
    ''' plain shift is undone.
    ''' </summary>
    Public Sub clkrev()                 'routine that does the xoring and calculations
        If (r_uinteger And &H80000000UI) = &H80000000UI Then
            r_uinteger = r_uinteger And &H7FFFFFFFUI
            ' Bit 31 was cleared first, so doubling stays within the UInteger range.
            r_uinteger = CLng(r_uinteger) * 2
            r_uinteger = r_uinteger Xor gf
        Else
            r_uinteger = CLng(r_uinteger) * 2
        End If
    End Sub
    ''' <summary>
    ''' Table CRC over every character of buffer from position 1, left in crc32Result; it needs
    ''' CRC32Initialize first.
    ''' </summary>
    Public Sub GetBufferCrc32()
        Dim ii, ixor, byte1 As Long
        Dim num As Long
        crc32Result = &HFFFFFFFF
        num = Len(buffer)
        For ii = 1 To Len(buffer)
            byte1 = Asc(Mid(buffer, CInt(ii), 1))

            ixor = (crc32Result And &HFF) Xor byte1
            crc32Result = ((crc32Result And &HFFFFFF00) \ 256) And &HFFFFFF

            crc32Result = crc32Result Xor crc32Table(ixor)
        Next ii

        crc32Result = Not crc32Result
    End Sub
    ''' <summary>
    ''' Writes the patched range as S3 records of up to 24 data bytes to Firmware_image.txt,
    ''' followed by an S7 end record. Record starts stay on 24-byte steps from Start_of_App, because
    ''' lbyte resets after every group whether or not that group is written.
    ''' </summary>
    Public Sub ProcessFlash()
        Dim DataCheck As String
        Dim lbyte, lrecord, clkSum, i, srec_length As Integer
        Dim ApacketHex, ApacketText As String
        Dim OutFilename As String


        DataCheck = "FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"

        path = My.Application.Info.DirectoryPath
        OutFilename = MyPath & "\Firmware_image.txt"
        Try
            Kill(OutFilename)
        Catch ex As Exception
        End Try

        Using outFile As New System.IO.StreamWriter(OutFilename)
            lbyte = 0
            ApacketText = ""
            For lrecord = Start_of_App To LastRecord
                If lrecord = LastRecord Then lrecord = LastRecord
                If lbyte = 0 Then
                    ' The count "1D" is a placeholder that is overwritten once the record's real
                    ' length is known.
                    ApacketText = "S31D" & Right("00000" & Hex(lrecord), 8)
                End If
                ApacketText = ApacketText & Right("00" & Hex(Srec_image(lrecord)), 2)
                If lbyte = 23 Or lrecord = LastRecord Then
                    ' A group whose last 48 hex characters are all F, meaning 24 erased bytes, is
                    ' not written, so blank flash produces no records.
                    If Right(ApacketText, Len(DataCheck)) = DataCheck Then
                    Else
                        srec_length = Len(ApacketText)
                        ' The count covers the data bytes, 4 address bytes and the checksum; the
                        ' 12 characters are "S3", the count and the 8-digit address. A full group
                        ' of 60 characters gives (60 - 12) / 2 + 5 = 29 = 0x1D.
                        srec_length = ((srec_length - 12) / 2 + 5)
                        ApacketHex = Right("00" & Hex(srec_length), 2)
                        Mid(ApacketText, 3, 2) = ApacketHex
                        clkSum = 0
                        ' Sums the count, address and data pairs, starting at character 3.
                        For i = 0 To Len(ApacketText) Step 2
                            clkSum = clkSum + hex2decimal(Mid(ApacketText, (i + 3), 2))
                        Next
                        clkSum = clkSum And &HFF
                        ' Ones' complement of the low byte. Example: a low byte of B7 gives -184,
                        ' whose Hex ends in 48, and Right keeps "48".
                        clkSum = -clkSum - 1
                        ApacketHex = Right("00" & Hex(clkSum), 2)
                        ApacketText = ApacketText & ApacketHex
                        outFile.WriteLine(ApacketText)
                    End If
                    lbyte = 0
                Else
                    lbyte = lbyte + 1
                End If
            Next lrecord
            'dummy S7 record to complete file
            outFile.WriteLine("S70500001FFDDE")
            outFile.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Same bit-serial update as crcupdate, over the first len bytes of a zero-based byte array;
    ''' the frame builders keep their packet bytes in such an array.
    ''' </summary>
    Public Sub crcupdate_array(ByVal pbuf() As Byte, ByVal len As Integer)
        Dim j, data, bit As Integer
        j = 0
        While len
            data = CInt(pbuf(j))  'get the header
            j = j + 1
            For bit = 0 To 7
                clk(data And &H1) 'repeated shifting
                data = CInt(((CInt(data) And &HFFFFFFFEL) \ 2) And &H7FFFFFFF)           'or shift data right
            Next
            len -= 1
        End While
    End Sub
    ''' <summary>
    ''' Runs the whole load, patch and flash sequence for one file and returns Flash_result, which
    ''' only Flash_it sets to True, after the last sector.
    ''' </summary>
    Public Function UpgradeFirmware(ByVal fWareName As String) As Boolean
        'Get all the lines fWareFIle into Srec_image
        ' enters boot mode
        ' Sends Srec lines
        UpgradeFirmware = False
        ' Cleared first so that a failure anywhere in Process_srec returns False.
        Flash_result = False

        Comm.UpdateMessageStatusBarText("Process SREC", "Flashing Firmware")
        frmMain.FrameStatus.BringToFront()
        frmMain.FrameStatus.Visible = True
        frmMain.Refresh()
        Process_srec(fWareName)

        If Flash_result Then UpgradeFirmware = True
    End Function
    ''' <summary>
    ''' Hides and zeroes the progress bar that Flash_it shows.
    ''' </summary>
    Public Sub ResetStatusBar1()
        ' This method will reset the status bar to steady state.

        frmMain.ProgressBar.Visible = False
        frmMain.ProgressBar.Value = 0
        StatusBarUpdates = False
    End Sub

    ''' <summary>
    ''' Sends one erase command for the sector at 0xA000 and reports the outcome in a message box.
    ''' The CRC covers seven bytes: ASCII "3" and the ASCII of the first six hex digits of the
    ''' 8-digit address, so 0xA000 is sent as "0000A0", which drops the low address byte.
    ''' </summary>
    Public Sub test_erase_command()
        Dim packet_array As Byte()
        Dim packet_text As String
        ReDim packet_array(14)
        PflashAddress = &HA000

        packet_text = Right("00000000" & Hex(PflashAddress), 8)

        Dim Byte1, Byte2, Byte3 As String
        Byte1 = Mid(packet_text, 1, 2)          'A1
        Byte2 = Mid(packet_text, 3, 2)          'A2
        Byte3 = Mid(packet_text, 5, 2)          'A3

        packet_array(0) = CByte(Asc(CStr(3)))   'Add Erase Sector Command
        packet_array(1) = CByte(Asc(Mid(packet_text, 1, 1)))            'Add A1
        packet_array(2) = CByte(Asc(Mid(packet_text, 2, 1)))            'Add A1
        packet_array(3) = CByte(Asc(Mid(packet_text, 3, 1)))            'Add A2
        packet_array(4) = CByte(Asc(Mid(packet_text, 4, 1)))            'Add A2
        packet_array(5) = CByte(Asc(Mid(packet_text, 5, 1)))            'Add A3  `
        packet_array(6) = CByte(Asc(Mid(packet_text, 6, 1)))            'Add A3

        Dim OutX As String
        ' The frame text carries the same six address digits after COMMAND_ERASE_PMwCRC32,
        ' followed by the 8 hex digits of the CRC.
        OutX = COMMAND_ERASE_PMwCRC32 & Left(packet_text, 6)


        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< Calculating the CRC starting here >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

        r_uinteger = &HFFFFFFFFUI    'clear reg

        crcupdate_array(packet_array, 7)
        r_uinteger = Not r_uinteger ' Invert all the bits

        packet_text = Right("00000000" & Hex(r_uinteger), 8)


        OutX = OutX & packet_text


        SendFChar(OutX, 2, 1, Echo)

        ' Only the exact two-character reply "31" counts as success.
        If Echo <> "31" Then
            MsgBox("Failed to erase sector 0x" & (Right("00000000" & Hex(PflashAddress), 8)))
        Else
            MsgBox("Success in erasing sector 0x" & (Right("00000000" & Hex(PflashAddress), 8)))
        End If
    End Sub

    ''' <summary>
    ''' Erases the sector at 0x1FC00 using the same frame layout, with "0001FC" as the address text,
    ''' and returns True only on the reply "31". Flash_it stops before writing any sector if this
    ''' fails.
    ''' </summary>
    Public Function erase_last_sector() As Boolean
        Dim packet_array As Byte()
        Dim packet_text As String
        ReDim packet_array(14)
        PflashAddress = &H1FC00

        packet_text = Right("00000000" & Hex(PflashAddress), 8)

        Dim Byte1, Byte2, Byte3 As String
        Byte1 = Mid(packet_text, 1, 2)          'A1
        Byte2 = Mid(packet_text, 3, 2)          'A2
        Byte3 = Mid(packet_text, 5, 2)          'A3

        packet_array(0) = CByte(Asc(CStr(3)))   'Add Erase Sector Command
        packet_array(1) = CByte(Asc(Mid(packet_text, 1, 1)))            'Add A1
        packet_array(2) = CByte(Asc(Mid(packet_text, 2, 1)))            'Add A1
        packet_array(3) = CByte(Asc(Mid(packet_text, 3, 1)))            'Add A2
        packet_array(4) = CByte(Asc(Mid(packet_text, 4, 1)))            'Add A2
        packet_array(5) = CByte(Asc(Mid(packet_text, 5, 1)))            'Add A3  `
        packet_array(6) = CByte(Asc(Mid(packet_text, 6, 1)))            'Add A3

        Dim OutX As String
        OutX = COMMAND_ERASE_PMwCRC32 & Left(packet_text, 6)


        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< Calculating the CRC starting here >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

        r_uinteger = &HFFFFFFFFUI    'clear reg

        crcupdate_array(packet_array, 7)
        r_uinteger = Not r_uinteger ' Invert all the bits

        packet_text = Right("00000000" & Hex(r_uinteger), 8)

        OutX = OutX & packet_text

        SendFChar(OutX, 2, 1, Echo)

        If Echo <> "31" Then
            MsgBox("Failed to erase last sector 0x" & (Right("00000000" & Hex(PflashAddress), 8)))
            erase_last_sector = False
        Else
            erase_last_sector = True
        End If
        Exit Function

    End Function

    ''' <summary>
    ''' Puts the radio into boot mode if it is not already there, confirms it with PingBoot and
    ''' erases the sector at 0x1FC00. It then walks Start_of_App..LastRecord in 1024-byte sectors,
    ''' writing sectors that hold data and erasing blank ones. Flash_result becomes True only after
    ''' every sector got a reply containing "1".
    ''' </summary>
    Public Sub Flash_it()

        ' This local PflashAddress hides the module field of the same name.
        Dim i, PflashAddress, srec_length, SectorAddress As Integer
        Dim ApacketHex, ApacketText As String
        Dim AFirstRecord, Aframe, Byte1, Byte2, Byte3 As String
        Dim ErrCount, pixcnt, ibytenumber, progress As Integer
        Dim packet_array As Byte()
        Dim Func_start, BeginTime As Double

        ' Packet layout: index 0 holds the command digit, 1-6 the address digits, and 7-2054 two
        ' ASCII hex characters per data byte; 2055 bytes in all are fed to the CRC.
        ReDim packet_array(2056)

        frmMain.LabelStatus.Text = "Flashing Firmware"

        frmMain.UpdateStatusBarText("Entering Boot Mode")
        frmMain.Refresh()
        If InBoot = False Then
            ' Timer counts seconds since midnight; the loops below give the radio 200 s to drop
            ' the connection, then wait a fixed 2 s, then allow 100 s for it to reconnect.
            Comm.SendCommandToRadio(cmd_Set_GoToBoot, 3, Comm.Echo, 5000)
            Func_start = Timer
            Do Until Connected = False Or BeginTime > Func_start + 200
                Application.DoEvents()
                BeginTime = Timer
            Loop
            If BeginTime > Func_start + 200 Then
                MsgBox("Radio Firmware did not update. Radio did not enter boot mode.", , "Firmware Update Error 1")
                Exit Sub
            End If

            Func_start = Timer
            Do Until BeginTime > Func_start + 2
                Application.DoEvents()
                BeginTime = Timer
            Loop

            Func_start = Timer
            Do Until Connected = True Or BeginTime > Func_start + 100
                Application.DoEvents()
                BeginTime = Timer
            Loop
            If BeginTime > Func_start + 100 Then
                MsgBox("Radio Firmware did not update. Radio did not enter boot mode.", , "Firmware Update Error 2")
                If Connected Then GoTo Flash_it_continue
                Exit Sub
            End If
        End If
Flash_it_continue:

        If PingBoot() Then
            frmMain.UpdateStatusBarText("Sending Flash")
            frmMain.Refresh()

            If erase_last_sector() = False Then Exit Sub
            ErrCount = 0
            print_debug = True
            frmMain.ProgressBar.Visible = True
            frmMain.ProgressBar.Value = 0
            frmMain.ProgressBar.Refresh()
            frmMain.Refresh()
            ' Example: Start_of_App 0xA000 and LastRecord 0xA9FF give sectors 0xA000, 0xA400 and
            ' 0xA800. The last sector is read past LastRecord, where the image still holds FF from
            ' loading, and is padded with FF beyond the end of the array.
            For PflashAddress = Start_of_App To LastRecord Step 1024
                SectorAddress = PflashAddress
                i = 0
                ApacketText = ""
                For ibytenumber = 0 To 1023
                    If SectorAddress + ibytenumber <= UBound(Srec_image) Then
                        pixcnt = Srec_image(SectorAddress + ibytenumber)
                    Else
                        pixcnt = &HFF
                    End If
                    ApacketHex = Right("00" & Hex(pixcnt), 2)
                    ApacketText = ApacketText & ApacketHex

                    packet_array((ibytenumber * 2) + 7) = CByte(Asc(Mid(ApacketHex, 1, 1)))
                    packet_array((ibytenumber * 2) + 8) = CByte(Asc(Mid(ApacketHex, 2, 1)))

                    ' i marks a sector that holds any non-FF byte; only such sectors are written.
                    If Not pixcnt = 255 Then i = 1
                Next ibytenumber

                srec_length = Len(ApacketText)

                sData = ""

                System.Windows.Forms.Application.DoEvents()
                If i = 1 Then
                    AFirstRecord = "write"

                    ApacketHex = Right("00000000" & Hex(SectorAddress), 8)
                    Byte1 = Mid(ApacketHex, 1, 2)           'A1
                    Byte2 = Mid(ApacketHex, 3, 2)           'A2
                    Byte3 = Mid(ApacketHex, 5, 2)           'A3


                    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< Calculating the CRC starting here >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

                    ' packet starts here

                    packet_array(0) = CByte(Asc(CStr(2)))   'Add Write Flash Command
                    packet_array(1) = CByte(Asc(Mid(ApacketHex, 1, 1)))         'Add A1
                    packet_array(2) = CByte(Asc(Mid(ApacketHex, 2, 1)))         'Add A1
                    packet_array(3) = CByte(Asc(Mid(ApacketHex, 3, 1)))         'Add A2
                    packet_array(4) = CByte(Asc(Mid(ApacketHex, 4, 1)))         'Add A2
                    packet_array(5) = CByte(Asc(Mid(ApacketHex, 5, 1)))         'Add A3
                    packet_array(6) = CByte(Asc(Mid(ApacketHex, 6, 1)))         'Add A3


                    ' The frame is the write command, 6 address digits and 2048 data characters,
                    ' with 8 CRC digits appended below; SerialPort1_Write splits it into
                    ' 16-character chunks.
                    Aframe = COMMAND_WRITE_PMwCRC32 & Left(ApacketHex, 6) & ApacketText

                    r_uinteger = &HFFFFFFFFUI    'clear reg

                    crcupdate_array(packet_array, 2055)
                    r_uinteger = Not r_uinteger ' Invert all the bits

                    ApacketHex = Right("00000000" & Hex(r_uinteger), 8)

                    Aframe = Aframe & ApacketHex
                    SerialPort1_Write(Aframe)
                    print_debug = False
                Else
                    AFirstRecord = "erase"

                    ApacketHex = Right("00000000" & Hex(SectorAddress), 8)
                    Byte1 = Mid(ApacketHex, 1, 2)           'A1
                    Byte2 = Mid(ApacketHex, 3, 2)           'A2
                    Byte3 = Mid(ApacketHex, 5, 2)           'A3


                    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< Calculating the CRC starting here >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

                    packet_array(0) = CByte(Asc(CStr(3)))   'Add Erase Sector Command
                    packet_array(1) = CByte(Asc(Mid(ApacketHex, 1, 1)))         'Add A1
                    packet_array(2) = CByte(Asc(Mid(ApacketHex, 2, 1)))         'Add A1
                    packet_array(3) = CByte(Asc(Mid(ApacketHex, 3, 1)))         'Add A2
                    packet_array(4) = CByte(Asc(Mid(ApacketHex, 4, 1)))         'Add A2
                    packet_array(5) = CByte(Asc(Mid(ApacketHex, 5, 1)))         'Add A3  `
                    packet_array(6) = CByte(Asc(Mid(ApacketHex, 6, 1)))         'Add A3

                    Aframe = COMMAND_ERASE_PMwCRC32 & Left(ApacketHex, 6)


                    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<< Calculating the CRC starting here >>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

                    r_uinteger = &HFFFFFFFFUI    'clear reg

                    ' Blank sectors get an erase frame with a 7-byte CRC instead of a write, so
                    ' any old contents there are cleared.
                    crcupdate_array(packet_array, 7)
                    r_uinteger = Not r_uinteger ' Invert all the bits

                    ApacketHex = Right("00000000" & Hex(r_uinteger), 8)
                    Aframe = Aframe & ApacketHex


                    SendFChar(Aframe, 2, 1, Echo)
                End If

                ' For a write, Echo holds the reply to the last chunk that SerialPort1_Write sent.
                ' Any reply without "1" ends the whole run with Flash_result still False.
                If InStr(Echo, "1") = 0 Then
                    SectorAddress = SectorAddress - 1024
                    ErrCount = ErrCount + 1
                    frmMain.ProgressBar.Visible = False
                    frmMain.FrameStatus.SendToBack()
                    Exit Sub 'exit on CRC write failure
                Else
                    ErrCount = 0
                End If

                If ErrCount > 3 Then
                    MsgBox("Failed to program sector 0x" & (Right("00000000" & Hex(SectorAddress), 8)))
                    Exit For
                End If

                ' Example: Start_of_App 0xA000, LastRecord 0x1FFFF and sector 0x15000 give 45056 /
                ' 90111 * 100 = 50.0005, which Fix truncates to 50.
                progress = Fix((PflashAddress - Start_of_App) / (LastRecord - Start_of_App) * 100)
                frmMain.ProgressBar.Value = progress
                frmMain.ProgressBar.Refresh()
            Next PflashAddress
            frmMain.ProgressBar.Visible = False
            frmMain.FrameStatus.SendToBack()
            Flash_result = True
        Else
            MsgBox("Radio Firmware did not update. Radio did not enter boot mode.", , "Firmware Update Error")
        End If
Cleanup:
        Exit Sub
ErrHandler:
        GoTo Cleanup
    End Sub

    ''' <summary>
    ''' Each full 16-character chunk waits for 2 reply characters, and the rest of the string is
    ''' abandoned if that reply lacks "P"; a final shorter chunk waits for 5 characters. When the
    ''' length is an exact multiple of 16, every chunk, the last one included, goes through the
    ''' 16-character branch.
    ''' </summary>
    Public Sub SerialPort1_Write(ByVal sbuffer As String)

        ' This method will write a string to the com port.  If the string is
        ' longer than 16 characters, the string will be broken up and
        ' sent in chunks.

        ' Get the length of the string.  If the string is longer than 16
        ' characters, then send the string in chunks

        Dim i As Integer
        Dim sTemp As String

        SerialPort1_Write_Length = Len(sbuffer)

        ' Send the data out
        i = 1
        While SerialPort1_Write_Length
            If SerialPort1_Write_Length < 16 Then
                'send notice of last 16 byte packet and the string
                sTemp = Mid(sbuffer, i, SerialPort1_Write_Length)
                Call SendFChar(sTemp, 5, 1, Echo)
                SerialPort1_Write_Length = 0
                Sleep(10)
            Else
                sTemp = Mid(sbuffer, i, 16)
                SendFChar(sTemp, 2, 1, Echo)
                'only inner flash packets to get a P. Blocking parser wants end packet character
                If InStr(Comm.Echo, "P") = 0 Then
                    SerialPort1_Write_Length = 0
                    Exit While
                Else
                    Sleep(2)
                    i = i + 16
                    SerialPort1_Write_Length = SerialPort1_Write_Length - 16
                End If
            End If
        End While

    End Sub

    ''' <summary>
    ''' Sends Out and busy-waits up to waittime seconds for count reply bytes; Echo gets up to the
    ''' first count characters. With no reply, Echo stays empty, Rsp is not assigned and the port
    ''' is reset through SetSerialPort.
    ''' </summary>
    Public Sub SendFChar(ByVal Out As String, Optional ByVal count As Integer = 2, Optional ByVal waittime As Integer = 1, Optional ByRef Rsp As String = "", Optional ByRef badwrite As Boolean = True)

        Dim InVal() As Byte
        Dim TimeOut, et As Double
        Dim ii, bytecount As Integer

        ' Any exception jumps to BadSerial, which tries to set the port up again.
        On Error GoTo BadSerial

        ' Callers in this module pass Echo itself as Rsp, so the reply is always read from Echo.
        Echo = ""

        ' byte available
        frmMain.Cursor = Cursors.WaitCursor

        If frmMain.SerialPort1.IsOpen = False Then
            Call Comm.SetSerialPort()
        End If

        ' Bytes left over from earlier replies are dropped, so the reply read below belongs to
        ' this send.
        frmMain.SerialPort1.DiscardInBuffer()
        frmMain.SerialPort1.DiscardOutBuffer()


        frmMain.SerialPort1.Write(Out)
        TimeOut = Timer
        Do
            bytecount = frmMain.SerialPort1.BytesToRead
            et = Timer
        Loop Until bytecount >= count Or et > TimeOut + waittime Or et < TimeOut
        bytecount = frmMain.SerialPort1.BytesToRead
        ' All available bytes are read, including any beyond count; only the first count go into
        ' Echo and the rest are lost.
        ReDim InVal(bytecount)

        If bytecount = 0 Then
        Else
            frmMain.SerialPort1.Read(InVal, 0, bytecount)
            Echo = Chr(InVal(0))

            ' Example: with count 2 and three bytes "31P" waiting, Echo becomes "31".
            For ii = 1 To If(bytecount < count, bytecount, count) - 1
                Echo = Echo & Chr(InVal(ii))
            Next ii

            Rsp = Echo
            Exit Sub
        End If


        '//  had to discard the input and output buffers, otherwise the mesages to the serial port
        '//  get delayed

BadSerial:
        If SetSerialPort() = False Then
            badwrite = True
CleanUpSendFChar:
        End If

    End Sub
    ''' <summary>
    ''' Sends "?" and waits for a reply containing "!", trying at most twice and for no longer than
    ''' 20 seconds in all. pingcount is set to 10 to mark success, because the countdown itself can
    ''' only end at 0.
    ''' </summary>
    Public Function PingBoot() As Boolean
        Dim pingcount As Short
        Dim TimeOut, et As Double
        PingBoot = False
        pingcount = 2
        TimeOut = Timer
        Do
            Call SendFChar("?", 2, 1, Echo)
            If InStr(Echo, "!") Then
                pingcount = 10
                Exit Do
            End If

            pingcount = (pingcount - 1)
            et = Timer
        Loop Until pingcount = 0 Or et > TimeOut + 20
        If pingcount = 10 Then
            PingBoot = True
        End If
    End Function

End Module
