''' <summary>
''' Saves and loads a repeater settings file made of a 48-byte header followed by 240 data bytes,
''' taken from or put into the shared inbuf buffer. saveRadioData and readRadioData share the two
''' module-level dialogs, so a folder chosen when opening becomes the start folder for both. Both
''' pick the .ccf or .rdf extension from the main form's cbCCmode check box. A cancelled dialog is
''' reported through FileCancel rather than through the return value. CheckImportValue is a separate
''' lookup that answers False for a fixed set of addresses.
''' </summary>
Module DiskLayer
    Public OpenFileDialog1 As New OpenFileDialog
    Public SaveFileDialog1 As New SaveFileDialog
    Public FileName As String
    ''' <summary>
    ''' Holds 51 bytes, but only indexes 0 to 47 are ever written to disk; the array lives across
    ''' saves, so any slot a save skips keeps its earlier value.
    ''' </summary>
    Public FileHeader(50) As Byte
    Public strFileID As String
    Public strTemp As String
    ''' <summary>
    ''' Module-level loop counter for saveRadioData; readRadioData declares its own Integer i, which
    ''' hides this one.
    ''' </summary>
    Public i As Byte
    ''' <summary>
    ''' Returns True whether the file was written or the dialog was cancelled, so callers must test
    ''' FileCancel to tell the two apart.
    ''' </summary>
    Public Function saveRadioData() As Boolean
        FileCancel = False
        If frmMain.cbCCmode.Checked Then
            SaveFileDialog1.Filter = "Repeater Data Files (*.ccf)|*.ccf"
        Else
            SaveFileDialog1.Filter = "Repeater Data Files (*.rdf)|*.rdf"
        End If
        SaveFileDialog1.FilterIndex = 1
        If SaveFileDialog1.InitialDirectory = "" Then
            SaveFileDialog1.InitialDirectory = Application.StartupPath
            OpenFileDialog1.InitialDirectory = Application.StartupPath
        End If
        ' Keeps the open dialog starting in the same folder as the save dialog.
        OpenFileDialog1.InitialDirectory = SaveFileDialog1.InitialDirectory
        SaveFileDialog1.InitialDirectory = SaveFileDialog1.InitialDirectory
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FileName = SaveFileDialog1.FileName
            ' Looks for a dot anywhere in the full path, so a dot in a folder name also stops the
            ' extension from being added.
            If InStr(FileName, ".") = 0 Then       'No extension
                If frmMain.cbCCmode.Checked Then
                    FileName = FileName & ".ccf"
                Else
                    FileName = FileName & ".rdf"
                End If
            End If

            Try
                ' A missing file makes Kill throw, and that exception is swallowed so saving
                ' continues.
                FileSystem.Kill(FileName)        'Delete file if it exists
            Catch ex As Exception
            End Try
            Dim f As System.IO.FileStream = New System.IO.FileStream(FileName, System.IO.FileMode.Create)  'Open file for creation
            ' Create the header
            strFileID = "RRCP5     " 'File ID, 10 bytes
            ' Bytes 0 to 9 hold the ten-character ID; readRadioData later compares only the first
            ' five of them.
            For i = 0 To 9
                FileHeader(i) = Asc(Mid$(strFileID, i + 1, 1))
            Next
            'add the model name
            FileHeader(10) = 20 'Model length (max)
            strTemp = "PRINERIO-465-DMR                   " 'Model name
            ' Copies only the first 18 characters of the model string into bytes 11 to 28, the
            ' same span readRadioData reads back into ModelName.
            For i = 11 To 28
                FileHeader(i) = Asc(Mid$(strTemp, i - 10, 1))
            Next

            Dim fw As String = RadioData.ProductID.FirmwareVersion                 'Firmware Version
            If fw = "" Then
                fw = "00.00"
            End If
            ' Bytes 29-33 are written only for a five-character version, such as the "00.00"
            ' default; any other length leaves them as they were after the last save, zero at
            ' first.
            If Len(fw) = 5 Then
                FileHeader(29) = Asc(Mid$(fw, 1, 1))
                FileHeader(30) = Asc(Mid$(fw, 2, 1))
                FileHeader(31) = Asc(Mid$(fw, 3, 1))
                FileHeader(32) = Asc(Mid$(fw, 4, 1))
                FileHeader(33) = Asc(Mid$(fw, 5, 1))

            End If
            For i = 34 To 43                             'Reserved
                FileHeader(i) = 0
            Next
            FileHeader(44) = 0                                       'Width
            FileHeader(45) = 0
            FileHeader(46) = 0                                       'Num pages
            FileHeader(47) = 2 'options mask 0x02

            ' The file is 288 bytes in all: these 48 header bytes followed by the 240 data bytes.
            f.Write(FileHeader, 0, 48)                  'Write File header

            f.Write(inbuf, 0, 240)                      'Write file data

            f.Close()
            Return True

        Else
            FileCancel = True
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the file ID matches; a rejected ID or a cancelled dialog leaves the
    ''' function returning the default False, and FileCancel is set only for the cancel.
    ''' </summary>
    Public Function readRadioData() As Boolean
        Dim FileHead(48) As Byte
        Dim FileData(239) As Byte
        Dim Modelcheck As String
        Dim i As Integer
        Dim Fversion As String
        FileCancel = False
        If frmMain.cbCCmode.Checked Then
            OpenFileDialog1.Filter = "Repeater Data Files (*.ccf)|*.ccf"
        Else
            OpenFileDialog1.Filter = "Repeater Data Files (*.rdf)|*.rdf"

        End If
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.InitialDirectory = "" Then
            If SaveFileDialog1.InitialDirectory = "" Then
                SaveFileDialog1.InitialDirectory = Application.StartupPath
                OpenFileDialog1.InitialDirectory = Application.StartupPath
            Else
                OpenFileDialog1.InitialDirectory = SaveFileDialog1.InitialDirectory
            End If
        End If
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' After a successful pick, both dialogs start in that file's folder next time.
            SaveFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(OpenFileDialog1.FileName)
            OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(OpenFileDialog1.FileName)
            FileName = OpenFileDialog1.FileName
            Using reader As New IO.BinaryReader(IO.File.Open(FileName, IO.FileMode.Open))
                For i = 0 To 47                                     'Read in file header
                    ' This read is not guarded, so a file shorter than 48 bytes throws out of the
                    ' function.
                    FileHead(i) = reader.ReadByte()
                Next
                ' The data is held apart until the ID is checked, so a rejected file leaves inbuf
                ' as it was.
                For i = 0 To 239
                    Try
                        FileData(i) = reader.ReadByte
                    Catch ex As Exception
                        ' A short file is padded with zeros; for example, 100 data bytes fill
                        ' inbuf 0 to 99 from the file and 100 to 239 with 0.
                        FileData(i) = 0
                    End Try
                Next

            End Using
            Modelcheck = ""
            For i = 0 To 4
                Modelcheck = Modelcheck & Chr(FileHead(i))
            Next
            ' Trailing bytes 5 to 9 of the ID are ignored; the older "RRCP4" ID is accepted only
            ' when debugEn is set.
            If Modelcheck = "RRCP5" Or (debugEn And Modelcheck = "RRCP4") Then                             'Check file ID
                ModelName = ""
                For i = 11 To 28                                         'Fetch the modelname from the file
                    ModelName = ModelName & Chr(FileHead(i))
                Next
                ' Bytes 29 to 33 are read back as the five-character firmware string that
                ' saveRadioData wrote.
                Fversion = Chr(FileHead(29)) & Chr(FileHead(30)) & Chr(FileHead(31)) & Chr(FileHead(32)) & Chr(FileHead(33))
                RadioData.ProductID.FirmwareVersion = Fversion

                For i = 0 To 239
                    inbuf(i) = FileData(i)
                    If i = 118 Then
                        i = i
                    End If
                Next

                Return True
            End If
        Else
            FileCancel = True
        End If
    End Function
    ''' <summary>
    ''' Answers False for 3, 30 to 35, 38 to 41, 46 to 56, 92 to 133, 152 to 153, 156 to 157, 160
    ''' and 162 to 165, and True for anything else; for example, 100 gives False and 36 gives True.
    ''' </summary>
    Public Function CheckImportValue(ByVal address As Integer) As Boolean
        CheckImportValue = True
        If address = 3 Then CheckImportValue = False
        If address >= 30 And address <= 31 Then CheckImportValue = False
        If address >= 32 And address <= 33 Then CheckImportValue = False
        If address = 34 Then CheckImportValue = False
        If address = 35 Then CheckImportValue = False
        If address >= 38 And address <= 39 Then CheckImportValue = False
        If address >= 40 And address <= 41 Then CheckImportValue = False
        If address = 46 Then CheckImportValue = False
        If address >= 47 And address <= 56 Then CheckImportValue = False
        If address >= 92 And address <= 125 Then CheckImportValue = False
        If address >= 126 And address <= 133 Then CheckImportValue = False
        If address >= 152 And address <= 153 Then CheckImportValue = False
        If address >= 156 And address <= 157 Then CheckImportValue = False
        If address = 160 Then CheckImportValue = False
        If address >= 162 And address <= 163 Then CheckImportValue = False
        If address >= 164 And address <= 165 Then CheckImportValue = False
    End Function

End Module
