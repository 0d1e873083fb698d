''' <summary>
''' Command strings sent over the serial port. The device must recognise exactly this text.
''' </summary>
Module Star_globals
    ''' <summary>
    ''' Written as "*" followed by two decimal digits. The numbers are not contiguous, and *61 is
    ''' listed after *79.
    ''' </summary>
    Public Const cmd_Set_Reset As String = "*00"                   ' Reset the Transmitter just like a power cycle
    Public Const cmd_Set_Write_Usage As String = "*01"
    Public Const cmd_Set_Write As String = "*02"                   ' Write the Transmitter information to the EEPROM
    Public Const cmd_Read As String = "*03"                        ' Read Transmitter information from the EEPROM
    Public Const cmd_Set_CopyRamImage As String = "*04"            ' Copy Factory Transmitter information from RAM to EEPROM
    Public Const cmd_Read_Internal As String = "*05"
    Public Const cmd_Get_FirmwareVers As String = "*06"            ' Show the Firmware version this is now used as the serial port test
    Public Const cmd_Get_Model As String = "*07"                   ' 7-char string that gives the Module Model
    Public Const cmd_Get_Active_Protocol As String = "*09"         ' Show the active protocol for this module
    Public Const cmd_Get_Aux_Config As String = "*10"
    Public Const cmd_Set_Aux_Config As String = "*11"              ' Set Tones
    Public Const cmd_Set_TX_mode As String = "*13"                 ' transmit mode 1 - 4
    Public Const cmd_Set_Rx_mode As String = "*14"                 ' receive mode 1 - 4
    Public Const cmd_Set_Rx_trim As String = "*15"                 ' rx trim values for filtered trailing edge
    Public Const cmd_Set_Tx_trim As String = "*16"                 ' tx trim value for balance point and low pass filter
    Public Const cmd_Set_C_state As String = "*17"                 ' check flags for carrier detect SIM and factory mode
    Public Const cmd_Set_CWid_trim As String = "*18"               ' CWID tone cwid period, amplitude and no ID timer
    Public Const cmd_Set_Tx_balance As String = "*19"             ' Send balance for testing or during setup
    Public Const cmd_Set_Tx_deviation As String = "*20"            ' Send deviation for testing or during setup
    Public Const cmd_Report_Tx_balance As String = "*21"           ' get current balance point
    Public Const cmd_Report_Tx_deviation As String = "*22"
    Public Const cmd_Set_Tx_auto_low_balance As String = "*24"     ' set auto low balance point
    Public Const cmd_Set_Tx_auto_high_balance As String = "*26"    ' set auto high balance point
    Public Const cmd_Set_Tx_auto_low_deviation As String = "*27"   ' set auto low deviation point
    Public Const cmd_Set_Tx_auto_high_deviation As String = "*29"  ' set auto high deviation point
    Public Const cmd_CD_On As String = "*42"                       ' Force CD on for alignmnet
    Public Const cmd_CD_Off As String = "*43"                      ' Force CD low for alignment
    Public Const cmd_CD_Hi_Cal_Pnt As String = "*44"               ' store high CD cal point
    Public Const cmd_CD_Lo_Cal_Pnt As String = "*45"               ' store low CD cal point
    Public Const cmd_Set_Pwr_Pot As String = "*46"                 ' Change Transmit Power during operation
    Public Const cmd_Set_Low_Pwr_Pot As String = "*47"             ' Change lower Transmit Power during operation
    Public Const cmd_RecordVoice As String = "*60"
    Public Const cmd_Set_2LO_trim As String = "*71"
    Public Const cmd_Set_GoToBoot As String = "*77"
    Public Const cmd_Send_Morse_Code As String = "*78"             ' morse code ID
    Public Const cmd_Set_CWID_Ampitude As String = "*79"
    Public Const cmd_PlaybackRecording As String = "*61"
    Public Const cmd_Set_protocol_mode As String = "*98"           ' Changes the protoocol mode
    Public Const cmd_Set_defaults As String = "*99"                ' Set the EEPROM default values

    ''' <summary>
    ''' A separate single-character set with no "*" prefix. "7" here is a different command from
    ''' "*07".
    ''' </summary>
    Public Const COMMAND_WRITE_PMwCRC32 As String = "2"
    Public Const COMMAND_ERASE_PMwCRC32 As String = "3"
    Public Const COMMAND_CHECK_CRC32 As String = "4"
    Public Const COMMAND_REBOOT_TO_BOOT As String = "5"
    Public Const COMMAND_VERSION As String = "7"
    Public Const COMMAND_RESET As String = "8"
    Public Const COMMAND_GOTO_APP As String = "9"


End Module
