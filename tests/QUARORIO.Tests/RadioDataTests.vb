Imports System.Text

''' <summary>
''' The settings image as the Read, Open, Save and Program jobs decode and form it.
''' </summary>
<Collection("UI")>
Public Class RadioDataTests

    ''' <summary>An image built field by field at PRINERIO_DMR_EEPROM's offsets.</summary>
    Friend Shared Function Image() As Byte()
        ' Dim b(240) makes 241 bytes, 0 to 240. Only the fields set below are non-zero; every
        ' other byte stays 0.
        Dim b(240) As Byte
        b(stRomFlags) = 2
        b(u8Tot) = 180
        b(u8tx_IDinterval) = 10
        Put(b, u8morseCodeID, "AB1")
        ' PutWord writes the four bytes of a UInteger in the machine's byte order.
        PutWord(b, u32FreqLoLimit, 450000000UI)
        PutWord(b, u32FreqHiLimit, 470000000UI)
        Put(b, s8aAutoLo, "450")
        Put(b, s8aAutoHi, "470")
        ' Only the low byte of each of these 16-bit fields is set, so each value is below 256.
        b(u16AutoBalLo) = 100 : b(u16AutoBalHi) = 110 : b(u16AutoDevSLo) = 120 : b(u16AutoDevSHi) = 130
        b(s8SubBand) = Asc("M")
        Put(b, u8Serial, "SN12345678")
        Put(b, u8CustomerIDNum, "ACME 42")
        Put(b, u8aManYr, "24")
        Put(b, u8aManWk, "07")
        ' The trims are stored offset by 128, so 133 decodes as 5 and 125 as -3. The IF trim of
        ' 130 is kept as 130.
        b(u8TxTrim) = 128 + 5 : b(u8RxTrim) = 128 - 3 : b(u8IF_trim) = 130
        Put(b, stChannel0_u8TxFreq, "465012500")
        Put(b, stChannel0_u8RxFreq, "460012500")
        b(stChannel0_u16Balance) = 90 : b(stChannel0_u16DeviationS) = 95 : b(stChannel0_u8TxPwr) = 200
        ' The decode test shows that this byte becomes CallHangTime 120, while the pair set a few
        ' lines below becomes RepeaterHangTime.
        b(u16DMR_ChanHangTime) = 120
        PutWord(b, u16DMR_SUID, 1234567UI)
        PutWord(b, u16DMR_DestnationID, 16777215UI)
        ' A little-endian 16-bit value: 44 + 1 × 256 = 300, which decodes as RepeaterHangTime 300.
        b(u16DMR_CallHangTime) = 44 : b(u16DMR_CallHangTime + 1) = 1
        b(u8DMR_ColorCode) = 5
        Return b
    End Function

    Private Shared Sub Put(b() As Byte, at As Integer, text As String)
        ' The ASCII text is copied with no terminator; bytes after it stay 0 from the array.
        Encoding.ASCII.GetBytes(text).CopyTo(b, at)
    End Sub

    Private Shared Sub PutWord(b() As Byte, at As Integer, value As UInteger)
        BitConverter.GetBytes(value).CopyTo(b, at)
    End Sub

    <Fact>
    Public Sub InBuftoRadioData_decodes_each_field()
        RadioData.Initialize()
        ' InBuftoRadioData returns True when the buffer decodes. The field values are checked
        ' against the image one by one.
        Assert.True(InBuftoRadioData(RadioData, Image()))
        With RadioData
            Assert.False(.FeaturesAndOptions.LowVoltMsg)
            Assert.Equal(180.0!, .FeaturesAndOptions.TX_Timout)
            Assert.Equal(10.0!, .FeaturesAndOptions.ID_TX_Interval)
            Assert.Equal("AB1", .FeaturesAndOptions.MorseCodeID)
            ' The four-byte frequency limits come back as decimal strings.
            Assert.Equal("450000000", .ReadOnlys.FREQLOWLIM)
            Assert.Equal("470000000", .ReadOnlys.FREQHILIM)
            Assert.Equal("450", .ReadOnlys.RADFRQL)
            Assert.Equal("470", .ReadOnlys.RADFRQH)
            Assert.Equal("SN12345678", .ProductID.RadioSerialNum)
            Assert.Equal("ACME 42", .ProductID.CustomerIDNum)
            ' The ASCII digits "24" and "07" become the numbers 24 and 7.
            Assert.Equal(24, .ReadOnlys.EEDOMYR)
            Assert.Equal(7, .ReadOnlys.EEDOMWK)
            Assert.Equal(5, .FreqInfo.TxTrim)
            Assert.Equal(-3, .FreqInfo.RxTrim)
            Assert.Equal(130, .FeaturesAndOptions.IFTrim)
            Assert.Equal("465012500", .FreqInfo.TXFreq)
            Assert.Equal("460012500", .FreqInfo.RXFreq)
            Assert.Equal(120, .DMRPrefs.CallHangTime)
            Assert.Equal(300, .DMRPrefs.RepeaterHangTime)
            Assert.Equal(1234567UI, .DMRPrefs.SUID)
            Assert.Equal(16777215UI, .DMRPrefs.DestID)
            Assert.Equal(0, .DMRPrefs.CallType)
            Assert.Equal(5, .DMRPrefs.ColorCode)
        End With
        ' The sub-band byte "M" is also copied into EEModelNum(1).
        Assert.Equal("M", EEModelNum(1))
    End Sub

    <Fact>
    Public Sub RadioDataToOutbuf_writes_the_image_back_with_the_programming_date()
        Ui.Run(Sub()
                   Dim img = Image()
                   ' The image goes into the shared inbuf, which both the decode and the encode
                   ' below take.
                   img.CopyTo(inbuf, 0)
                   RadioData.Initialize()
                   InBuftoRadioData(RadioData, inbuf)
                   ' The form is filled from RadioData before encoding, as Read does.
                   LoadForm()
                   Assert.True(RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID, inbuf))
                   ' Bytes 1 to 235 must round-trip unchanged. The ten serial bytes are skipped
                   ' because the encode writes its own serial there.
                   For i = 1 To 235
                       If i < u8Serial Or i >= u8Serial + 10 Then Assert.True(img(i) = outBuf(i), "byte " & i)
                   Next
                   ' Whatever serial the image held, the encoded buffer carries "0123456789".
                   Assert.Equal("0123456789", Encoding.ASCII.GetString(outBuf, u8Serial, 10))
                   Assert.Equal(2, outBuf(stRomFlags))
                   ' The programming date is stamped at u32dop as month × 1,000,000 + day × 10,000
                   ' + four-digit year.
                   Dim stamp = Today.Month * 1000000 + Today.Day * 10000 + Today.Year
                   Assert.Equal(stamp, BitConverter.ToInt32(outBuf, u32dop))
                   ' DestRadio.Buf must match outBuf, checked here at byte 100.
                   Assert.Equal(outBuf(100), DestRadio.Buf(100))
               End Sub)
    End Sub

    <Fact>
    Public Sub RadioDataToOutbuf_takes_frequencies_in_MHz_and_refuses_a_value_past_a_byte()
        Ui.Run(Sub()
                   Image().CopyTo(inbuf, 0)
                   RadioData.Initialize()
                   InBuftoRadioData(RadioData, inbuf)
                   LoadForm()
                   ' Frequencies are accepted in MHz and written as nine digits in Hz: 466.00625
                   ' becomes "466006250", and 461.5 becomes "461500000".
                   RadioData.FreqInfo.TXFreq = "466.00625"
                   RadioData.FreqInfo.RXFreq = "461.5"
                   Assert.True(RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID, inbuf))
                   Assert.Equal("466006250", Encoding.ASCII.GetString(outBuf, stChannel0_u8TxFreq, 9))
                   Assert.Equal("461500000", Encoding.ASCII.GetString(outBuf, stChannel0_u8RxFreq, 9))
                   ' 300 does not fit the one-byte timeout field, whose limit is 255, so the
                   ' encode returns False.
                   RadioData.FeaturesAndOptions.TX_Timout = 300
                   Assert.False(RadioDataToOutbuf(RadioData, RadioType, ModelName, FWRev, MemMapID, inbuf))
               End Sub)
    End Sub

    ''' <summary>Fills the form from RadioData as Read and Open do.</summary>
    Friend Shared Sub LoadForm()
        ' LoadMainFormData is non-public, so it is called through reflection on the default
        ' frmMain instance.
        GetType(frmMain).GetMethod("LoadMainFormData", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(QUARORIO.My.MyProject.Forms.frmMain, Nothing)
    End Sub

    <Fact>
    Public Sub CompareMinMax_checks_a_field_against_its_tag()
        Ui.Run(Sub()
                   ' The Tag gives the type and the bounds "I|0|255|", and 255 passes, so the
                   ' bounds are inclusive.
                   Dim box As New System.Windows.Forms.RichTextBox With {.Tag = "I|0|255|", .Text = "255"}
                   Assert.True(Range.CompareMinMax(box))
                   Ui.Messages.Clear()
                   box.Text = "256"
                   Assert.False(Range.CompareMinMax(box))
                   ' An out-of-range value clears the box. The two range failures give the two
                   ' messages that are counted next.
                   Assert.Equal("", box.Text)
                   box.Text = "-1"
                   Assert.False(Range.CompareMinMax(box))
                   Assert.Equal(2, Ui.Messages.Count)
                   Assert.Contains("Value must be between 0 and 255", Ui.Messages(0))
                   box.Text = "1x"
                   Assert.False(Range.CompareMinMax(box))
                   ' Non-numeric text is left in the box and gets its own "Error in data." message
                   ' instead of the range message.
                   Assert.Equal("1x", box.Text)
                   Assert.Contains("Error in data.", Ui.Messages(2))
               End Sub)
    End Sub
End Class
