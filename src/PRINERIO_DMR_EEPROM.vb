''' <summary>
''' Byte offsets into the device settings image. The bracketed number in each comment is a length in
''' bytes; an empty bracket gives none.
''' </summary>
Module PRINERIO_DMR_EEPROM
    Public Const stRomFlags As Integer = 0       '[1] system information flags
    Public Const u8Tot As Integer = 2           '[1] Time-out timer value, in seconds
    Public Const u8morseCodeTrim As Integer = 3 '[1] morse code trim
    Public Const u8tx_IDinterval As Integer = 4 '[1] All Beacon timer - trasmits every x mins
    Public Const u8morseCodeID As Integer = 5   '[16] Morse ID code #1
    Public Const u32FreqLoLimit As Integer = 16     '[4] Frequency range is 100-168.000
    Public Const u32FreqHiLimit As Integer = 20     '[4] compared to RF synth PLL results 
    Public Const s8aAutoLo As Integer = 24      '[3] 
    Public Const s8aAutoHi As Integer = 27      '[3] 
    Public Const u16AutoBalLo As Integer = 30   '[]
    Public Const u16AutoBalHi As Integer = 32   '[]
    Public Const u8Pwrinc As Integer = 34       '[] 
    Public Const u8LoPrw As Integer = 35        '[] 
    Public Const u16AutoDevNHi As Integer = 36  '[]
    Public Const u16AutoDevSLo As Integer = 38  '[]
    Public Const u16AutoDevSHi As Integer = 40  '[]
    Public Const u16AutoDevALo As Integer = 42  '[]
    Public Const u16AutoDevAHi As Integer = 44  '[]
    Public Const s8SubBand As Integer = 46      '[]
    Public Const u8Serial As Integer = 47        '[10] set in Factory mode
    Public Const u8CustomerIDNum As Integer = 57  '[35] Customer ID Number
    Public Const u8FirmRev As Integer = 92      '[4] string is 5 characters in length 16,
    Public Const u8aManYr As Integer = 96       '[2] Manufacture Year sets factory info
    Public Const u8aManWk As Integer = 98       '[8] Manufacture Week sets factory info
    Public Const u8ProcessorName As Integer = 106 '[12] 12 character Model name - flat wave
    Public Const s16CdLowCal As Integer = 118       '[2] low cal point in microamps
    Public Const u16CdLowAdcCounts As Integer = 120 '[2] adc counts at low cal point
    Public Const s16CdHiCal As Integer = 122        '[2] high cal point in microamps
    Public Const u16CdHiAdcCounts As Integer = 124  '[2] adc counts at hi cal point
    Public Const u8TxTrim As Integer = 126          '[] 0x7e: (0.6mV / digit)*43
    Public Const u8RxTrim As Integer = 127          '[] Receive Trim value  A-14000 D-600
    Public Const u8TxCminus As Integer = 128            '[]
    Public Const u8TxCplus As Integer = 129             '[]
    Public Const u8RxCminus As Integer = 130            '[] cap tune for rx
    Public Const u8RxCplus As Integer = 131             '[] cap tune for rx
    Public Const u8IF_trim As Integer = 132         '[] 0x7e: (0.6mV / digit)*43
    Public Const u8protocol As Integer = 133            '[1] current mode of operation
    ''' <summary>
    ''' Channel 0 block. The 9-byte frequencies run 134 to 142 and 143 to 151, then the 2-byte
    ''' values start at 152.
    ''' </summary>
    Public Const stChannel0_u8TxFreq As Integer = 134       '[9] tx frequency in MHz.
    Public Const stChannel0_u8RxFreq As Integer = 143       '[9] rx frequency in MHz.
    Public Const stChannel0_u16Balance As Integer = 152     '[] per channel balance value
    Public Const stChannel0_u16DeviationA As Integer = 154      '[] per channel high alarm
    Public Const stChannel0_u16DeviationS As Integer = 156      '[] per channel standing usage
    Public Const stChannel0_u16DeviationN As Integer = 158      '[] per channel low alarm
    Public Const stChannel0_u8TxPwr As Integer = 160        '[] transmitter power setting
    Public Const stChannel0_s16CarrierDetectOn As Integer = 162 '[] Carrier detect ON and OFF levels
    Public Const stChannel0_s16CarrierDetectOff As Integer = 164
    Public Const stChannel0_u8Bandwidth As Integer = 166    '[] channel bandwidth
    Public Const u16DMR_ChanHangTime As Integer = 168    '  (2 bytes) hang time in 1/10 second   0-6000                                                                       default = 120   (12 seconds)
    ''' <summary>
    ''' The u16 prefix does not give the width here. The field is 4 bytes, which matches the next
    ''' offset of 174.
    ''' </summary>
    Public Const u16DMR_SUID As Integer = 170            '  (4 bytes) Source Unit ID    DMR mode    This is a unique number for the transmitter low started at 0 upto 16,960,000                default = 0
    ''' <summary>
    ''' One byte despite the u16 prefix. The destination ID follows at 175.
    ''' </summary>
    Public Const u16DMR_CallType As Integer = 174            '  (1 bytes)  Call type for the transmitter GW           default = 0,  closed channel = 1,  GPS Position = 2
    Public Const u16DMR_DestnationID As Integer = 175        '  (16 chars, 16 bytes) Destination ID -GPS enter 0x5000ffff               
    Public Const u16DMR_CallHangTime As Integer = 230            '  (2 bytes) hang time for the control signal transmitter 0-6000 in 1/10 second  default = 120   (12 seconds
    Public Const u8DMR_ColorCode As Integer = 232            '  (1 bytes) Color Code = 0-15
    ''' <summary>
    ''' Ends at 236 + 4 = 240, which equals sizeof_uFactory0.
    ''' </summary>
    Public Const u32dop As Integer = 236                '[4] 32 bit designed operational profile, bit mapped
    '   factory parameters
    Public Const sizeof_uFactory0 As Integer = 240
    ''' <summary>
    ''' Protocol codes are two hexadecimal digits: "0B" is protocol 11, not "11".
    ''' </summary>
    Public Const prot_2_300HzModSetup As String = "02"
    Public Const prot_3_analog As String = "03"
    Public Const prot_4_1khz_test As String = "04"
    Public Const prot_5_test_sine_wave As String = "05"
    Public Const prot_6_flat_line As String = "06"
    Public Const prot_11_DMR As String = "0B"
End Module
