Module Globals
    Public elapsedTime As Double
    Public mo As Short
    Public day As Short
    Public year As Short
    Public Const FCCID As String = "AIERIT44-465"
    Public Const ICID As String = "1084A-RIT44465"
    Public Const VoiceFilename As String = "DMR_Low_Voltage_Warning.SREC"
    Public Const HelpFileName As String = "PRINERIO-DMR-PCPS_Programmer.pdf"
    ''' <summary>
    ''' The folder path has no trailing backslash, so a separator must be added before appending a
    ''' file name.
    ''' </summary>
    Public MyPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + ("\PRINERIO_PCPS_DMR")
    Public Flash_result As Boolean 'indicates success or fail of most recent flash operation
    Public Flashing_process As Boolean 'indicates flash operation in progress
    Public OldValue As String
    Public MyLength As Integer
    Public Const IDstr2 As String = "0123456789."
    ''' <summary>
    ''' A character's zero-based position in this string equals its hex digit value, for example "B"
    ''' at index 11.
    ''' </summary>
    Public Const HEXstr As String = "0123456789ABCDEF"
    Public Const IDstr4 As String = "0123456789.-"
    Public alignwarn As Boolean = True ' set to true then turned off for current session when warning is given'
    Public USBnotFoundwarn As Boolean = False ' set to true when warning is given
    Public debugEn As Boolean = False 'used to enable debug features for testing_marked
    Public CarrierdetectEn As Boolean = False 'used to enable carrier detect features for testing***marked
    Public LoadingFormData As Boolean = True 'init true set false when form load complete
    Public reading As Boolean = False ' set to true when reading

    Public tcAlignIndex As Short
    Public tcMainIndex As Integer = 0
    ''' <summary>
    ''' From temp1_usage on, temperature and duty-cycle counters alternate, so band n has
    ''' temperature 6+2n and duty cycle 7+2n, for example temp3 = 12 and dtycyc3 = 13. Keep the
    ''' values consecutive when adding entries.
    ''' </summary>
    Enum Usage
        ptt_usage = 0
        tot_usage = 1
        rx_ool_usage = 2
        tx_ool_usage = 3
        wdt_usage = 4
        lifetime_usage = 5
        txtime_usage = 6
        turnon_usage = 7
        temp1_usage = 8
        dtycyc1_usage1 = 9
        temp2_usage = 10
        dtycyc2_usage1 = 11
        temp3_usage = 12
        dtycyc3_usage1 = 13
        temp4_usage = 14
        dtycyc4_usage1 = 15
        temp5_usage = 16
        dtycyc5_usage1 = 17
        temp6_usage = 18
        dtycyc6_usage1 = 19
    End Enum
    Public Searching4Com As Boolean


    Public keybuf As String
    Public In_Terminal_Mode As Boolean

    Public comavail As Boolean

    ''' <summary>
    ''' The bound is the upper index, so this holds seven entries, 0 to 6.
    ''' </summary>
    Public EEModelNum(6) As String
    Public InBoot As Boolean = False
    Public Connected As Boolean = False


    Public AnyFreq As Boolean = False

    Public DispDays As Boolean = True

    Public ConnType As Short = 0
    Public USBComPort As Short = 0
    Public Initializing As Boolean = True

    ''' <summary>
    ''' Holds 257 entries, indices 0 to 256.
    ''' </summary>
    Public AvComPorts(256) As String


    ''' <summary>
    ''' TX equals the value of True converted to Short, and RX equals False, so a converted Boolean
    ''' compares directly with them.
    ''' </summary>
    Public Const TX As Short = -1
    Public Const RX As Short = 0
    Public Const OVRD_TONE As Short = 0
    Public Const OVRD_CARRIER As Short = 1

    'Fingerprint Constants
    Public CurrFingerCode As String

    'port selection constants
    Public Const NO_PORT_SELECTED As Short = 99

    'System Type Constants
    Public Const CONV_SYS_TYPE As Short = 1
    Public Const CONVSCAN_SYS_TYPE As Short = 7
    Public Const CONVWXSCAN_SYS_TYPE As Short = 8
    Public Const NONE_SYS_TYPE As Short = 0
    Public Const MAX_SCANNED_SYSTEMS As Short = 10

    'NARROWBAND SETTINGS
    Public Const Narrow As Short = 1
    Public Const Wide As Short = 0

    'Communication related constants
    Public CommTOTExpired As Boolean
    Public FileCancel As Boolean

    'Color Constants
    Public Const vbDkGreen As Integer = &H6000

    Public Const NO_ACTIVE_ZONES As Short = 0

    'SRecord type control values
    ' Identifies the start of radio data
    Public Const START_OF_DATA As Integer = 0
    ' Identifies the end of radio data
    Public Const END_OF_DATA As Integer = 256

    'LAST_CTCSS_QC_CODE tells us what the highest ctcss code is
    Public Const LAST_CTCSS_QC_CODE As Short = 51


    Public Const BRAND As String = "Ralredor"

    Public Const MORSECHAR As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"

    Public PWProtect As Boolean
    Public FWRev As Single

    Public RadioType As Byte
    Public Const SST454 As Short = 1
    Public Const RTX454 As Short = 2
    Public Const JMX444 As Short = 3
    Public Const JMX141 As Short = 4
    Public Const SST444 As Short = 5
    Public Const SST444X As Short = 6
    Public Const JMX141X As Short = 7

    Public Const PRINERIO460 As Short = 20
    Public Const PRINERIO465NX As Short = 21
    Public Const PRINERIO465DMR As Short = 52

    Public MemMapID As Short

    Public Const SST444V600 As Short = 5  '(SST444)
    Public Const JMX141V460 As Short = 30  '(JMX141)

    '-------------------------------------------
    Public Const PRINERIO460V170 As Short = 170  '(DCP512-A)
    Public Const PRINERIO465NXV100 As Short = 100  '(DCP512-B)
    Public Const PRINERIO465DMRV100 As Short = 105  '(DCP512-C)


    Public ModelName As String

    Public lifetimeSeconds As String

End Module
