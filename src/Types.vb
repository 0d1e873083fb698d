''' <summary>
''' The settings of one repeater as the program holds them, and the image that is sent to it.
''' </summary>
Module Types
    ''' <summary>
    ''' The form code reads and writes this through its members, for example
    ''' RadioData.FreqInfo.Ch0Bal, so each change lands in this one module-level value.
    ''' </summary>
    Public RadioData As t_Radio
    Public DestRadio As New t_DestRadio

    Public Structure t_FeaturesAndOptions
        Dim stFlags As Byte
        Dim LowVoltMsg As Boolean
        Dim TX_Timout As Single
        Dim ID_TX_Interval As Single
        Dim MorseCodeID As String
        Dim TX_Power_Increment As Integer
        Dim Low_TX_Power As Integer
        ''' <summary>
        ''' Held 128 above the value shown in the IF trim box and slider, so an entry of -5 is held
        ''' as 123.
        ''' </summary>
        Dim IFTrim As Integer
        Dim TX_Power As Integer
        Dim MorseCodeTrim As Integer
    End Structure

    Public Structure t_ReadOnlys
        Dim RMODEL As Byte
        ''' <summary>
        ''' EnterFreq compares these two directly against an entered frequency in Hz, so they must
        ''' hold numeric text in Hz.
        ''' </summary>
        Dim FREQLOWLIM As String
        Dim FREQHILIM As String
        ''' <summary>
        ''' These two are shown as MHz, both in the out-of-range warning and in the alignment
        ''' frequency label.
        ''' </summary>
        Dim RADFRQH As String
        Dim RADFRQL As String
        Dim EEDOMYR As Byte
        Dim EEDOMWK As Byte
    End Structure

    Public Structure t_FreqInfo
        Dim AutoBalLow As Integer
        Dim AutoBalHigh As Integer
        Dim AutoDevLow As Integer
        Dim AutoDevHigh As Integer
        Dim RxCDoff As Integer
        Dim RxCDon As Integer
        Dim CdLowAdcCounts As Integer
        Dim CdhighAdcCounts As Integer
        Dim TxTrim As Integer
        Dim RxTrim As Integer
        Dim TxCminus As Integer
        Dim TxCplus As Integer
        Dim RxCminus As Integer
        Dim RxCplus As Integer
        ''' <summary>
        ''' Ch0Bal and Ch0Dev hold either a byte read back from the repeater or, after a slider
        ''' move, that value plus 32768, so 40 becomes 32808; senders take the 32768 off before
        ''' sending.
        ''' </summary>
        Dim Ch0Bal As Integer
        Dim Ch0Dev As Integer
        ''' <summary>
        ''' TXFreq is kept as Hz text, while RXFreq keeps the MHz text as typed.
        ''' </summary>
        Dim TXFreq As String
        Dim RXFreq As String
        Dim Ch0CarrierDetectOn As Double
        Dim Ch0CarrierDetectOff As Double
    End Structure

    Public Structure t_ProductID
        Dim RadioSerialNum As String
        Dim CustomerIDNum As String
        Dim FirmwareVersion As String
    End Structure

    Public Structure t_DMRPrefs
        Dim CallHangTime As Integer
        Dim RepeaterHangTime As Integer
        Dim SUID As UInteger
        Dim DestID As UInteger
        Dim CallType As Byte
        Dim ColorCode As Byte
    End Structure

    Public Structure t_Hidden
        Dim EEDLFW As Integer
    End Structure

    ''' <summary>
    ''' Assigning a t_Radio copies all of its members, so changes made to a copy never reach
    ''' RadioData.
    ''' </summary>
    Public Structure t_Radio
        Dim FeaturesAndOptions As t_FeaturesAndOptions
        Dim ReadOnlys As t_ReadOnlys
        Dim FreqInfo As t_FreqInfo
        Dim ProductID As t_ProductID
        Dim DMRPrefs As t_DMRPrefs
        Dim Hidden As t_Hidden

        ''' <summary>
        ''' Sets the text members to "", which the form and the report read before any read or file open.
        ''' </summary>
        Public Sub Initialize()
            FeaturesAndOptions.MorseCodeID = ""
            ReadOnlys.FREQLOWLIM = ""
            ReadOnlys.FREQHILIM = ""
            ReadOnlys.RADFRQH = ""
            ReadOnlys.RADFRQL = ""
            FreqInfo.TXFreq = ""
            FreqInfo.RXFreq = ""
            ProductID.RadioSerialNum = ""
            ProductID.CustomerIDNum = ""
            ProductID.FirmwareVersion = ""
        End Sub
    End Structure

    ''' <summary>
    ''' The image formed for the repeater, with what it was formed for.
    ''' </summary>
    Public Class t_DestRadio
        ''' <summary>
        ''' Buf(240) gives indexes 0 to 240, which is 241 bytes.
        ''' </summary>
        Public Buf(240) As Byte
        Public RadioType As Byte
        Public ModelName As String
        Public FWRev As Single
        Public BufLen As Integer
    End Class
End Module
