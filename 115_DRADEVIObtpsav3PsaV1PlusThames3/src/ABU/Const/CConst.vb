' Defines the fixed values the ABU code shares: size limits, edit-mode codes, the display and
' stored strings for settings, integer slot indices into setting rows, list keys and send-mode
' names. No member here runs code, so all behaviour comes from how callers compare strings and
' index arrays with these values. Const members are copied into the calling code when it is
' compiled, so after changing one every user must be rebuilt; the Shared String fields in CConst,
' CProgramSendMode and CSendMode can instead be reassigned at run time, and any change is seen by
' every reader in the process. Several index groups restart at 0 and many strings repeat across
' groups, so a value only has meaning together with the table or field it is used against.
Namespace ABU.Const
    ''' <summary>
    ''' Class Name       : DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Const.CConst
    ''' </summary>
    ''' <remarks>
    ''' Class Description: Constant definitions
    ''' </remarks>
    Public Class CConst
        ''' <summary>
        ''' If MAX_ABU_DATA_ROW is read as an inclusive zero-based bound, rows 0 to 299 number 300,
        ''' which equals 15 rows per index times 20 pages from MAX_ABU_DATA_PAGE; changing one of
        ''' the three without the others breaks that product.
        ''' </summary>
        Public Const MAX_ROW_PER_INDEX As Integer = 15
        Public Const MAX_ABU_DATA_ROW As Integer = 299
        Public Const MAX_ABU_DATA_PAGE As Integer = 20
        ''' <summary>
        ''' Item_Group_1 to Item_Group_5 give five group slots, and a loop of 0 To MAX_GROUP covers
        ''' exactly five, so this value and that slot run must change together.
        ''' </summary>
        Public Const MAX_GROUP As Integer = 4
        ''' <summary>
        ''' A loop of 0 To 29 spans 30 values, the same count as Item_OnProgram_01 to
        ''' Item_OnProgram_30 below.
        ''' </summary>
        Public Const MAX_PROGRAM As Integer = 29
        ''' <summary>
        ''' A loop of 0 To 4 covers five stations, matching the five columns in each
        ''' Item_RelayStationGroup_g_s row and the five groups g.
        ''' </summary>
        Public Const MAX_RELAY_STATION As Integer = 4
        Public Const MAX_BOX As Integer = 115
        ''' <summary>
        ''' 25 is the well-known SMTP port and 21 the FTP control port; callers use them when no
        ''' port has been entered.
        ''' </summary>
        Public Const DEFAULT_PORT_NUMBER As Integer = 25
        Public Const DEFAULT_PORT_NUMBER_FTP As Integer = 21
        ''' <summary>
        ''' DEFAULT_COLORABILITY holds the same text as COLORABILITY_BW, so a comparison against
        ''' either constant gives the same result.
        ''' </summary>
        Public Const COLORABILITY_BW As String = "Black and White"
        Public Const COLORABILITY_COLOR As String = "Color"
        Public Const DEFAULT_COLORABILITY As String = "Black and White"

        ''' <summary>
        ''' Edit modes are plain integers from 0 to 4, with 0 meaning no edit in progress; a new
        ''' mode needs an unused number.
        ''' </summary>
        Public Const EDIT_MODE_NOTHING As Integer = 0
        Public Const EDIT_MODE_ENTRY As Integer = 1
        Public Const EDIT_MODE_ADD As Integer = 2
        Public Const EDIT_MODE_UPDATE As Integer = 3
        Public Const EDIT_MODE_DELETE As Integer = 4

        ''' <summary>
        ''' The TYPE_ strings are compared as exact text, so case, spaces and punctuation must match
        ''' what is stored or shown, character for character.
        ''' </summary>
        Public Const TYPE_MAIN As String = "Main"
        Public Const TYPE_SUB As String = "Sub"
        ''' <summary>
        ''' These three-letter codes stand beside the longer Main and Sub words and must be matched
        ''' exactly as written.
        ''' </summary>
        Public Const TYPE_ABBR As String = "TAN"
        Public Const TYPE_PROGRAM As String = "PRO"
        Public Const TYPE_DELETE As String = "DEL"
        ''' <summary>
        ''' Destination-kind labels; the spellings with brackets and hyphens are part of the value
        ''' and must be kept as they are.
        ''' </summary>
        Public Const TYPE_PcEmail As String = "PC(Email)"
        Public Const TYPE_ScanServer As String = "ScanToFTP"
        Public Const TYPE_ScanHDD As String = "ScanToHDD"
        Public Const TYPE_Scanner As String = "Scanner"
        Public Const TYPE_G3 As String = "G3"
        Public Const TYPE_G3_1 As String = "G3-1"
        Public Const TYPE_G3_2 As String = "G3-2"
        Public Const TYPE_Email As String = "E-mail"
        Public Const TYPE_LanFax As String = "LAN-FAX"
        Public Const TYPE_IpRelay As String = "IP-Relay"
        Public Const TYPE_PCSMB As String = "PC(SMB)"
        Public Const TYPE_SIPFAX As String = "SIP-FAX"
        Public Const TYPE_MH As String = "MH"
        Public Const TYPE_MMR As String = "MMR"
        Public Const TYPE_MR As String = "MR"
        ''' <summary>
        ''' TYPE_PDF and TYPE_TIFF hold the same text as TYPE_FILE_FORMAT_PDF and
        ''' TYPE_FILE_FORMAT_TIFF, so a stored "PDF" cannot show which constant wrote it.
        ''' </summary>
        Public Const TYPE_PDF As String = "PDF"
        Public Const TYPE_TIFF As String = "TIFF"
        Public Const TYPE_SingleTIFF As String = "SingleTIFF"
        Public Const TYPE_MultiTIFF As String = "MultiTIFF"
        Public Const TYPE_SinglePDF As String = "SinglePDF"
        Public Const TYPE_MultiPDF As String = "MultiPDF"
        ''' <summary>
        ''' The speed labels run downward in steps of 2400 bps: 33600 / 2400 = 14, and fourteen
        ''' labels follow, but the text switches from the Kbps form to plain bps below 12.0Kbps, so
        ''' parsing them needs both forms.
        ''' </summary>
        Public Const TYPE_336Kbps As String = "33.6Kbps"
        Public Const TYPE_312Kbps As String = "31.2Kbps"
        Public Const TYPE_288Kbps As String = "28.8Kbps"
        Public Const TYPE_264Kbps As String = "26.4Kbps"
        Public Const TYPE_240Kbps As String = "24.0Kbps"
        Public Const TYPE_216Kbps As String = "21.6Kbps"
        Public Const TYPE_192Kbps As String = "19.2Kbps"
        Public Const TYPE_168Kbps As String = "16.8Kbps"
        Public Const TYPE_144Kbps As String = "14.4Kbps"
        Public Const TYPE_120Kbps As String = "12.0Kbps"
        Public Const TYPE_96bps As String = "9600bps"
        Public Const TYPE_72bps As String = "7200bps"
        Public Const TYPE_48bps As String = "4800bps"
        Public Const TYPE_24bps As String = "2400bps"
        ''' <summary>
        ''' TYPE_ANONYMOUS_ON and TYPE_ANONYMOUS_OFF reuse the same "Yes" and "No" text as these
        ''' two, so the values can be swapped in comparisons without changing results.
        ''' </summary>
        Public Const TYPE_NO As String = "No"
        Public Const TYPE_YES As String = "Yes"
        Public Const TYPE_ANONYMOUS As String = "Anonymous"
        Public Const TYPE_ANONYMOUS_ON As String = "Yes"
        Public Const TYPE_ANONYMOUS_OFF As String = "No"
        ''' <summary>
        ''' Paper-size labels for one setting; TYPE_LetterLegal holds a slash inside the value,
        ''' which is part of the text.
        ''' </summary>
        Public Const TYPE_A3 As String = "A3"
        Public Const TYPE_B4 As String = "B4"
        Public Const TYPE_A4 As String = "A4"
        Public Const TYPE_11x17 As String = "11x17"
        Public Const TYPE_LetterLegal As String = "Letter/Legal"
        ''' <summary>
        ''' TYPE_600, TYPE_400 and TYPE_200 hold the same text as the matching TYPE_RESOLUTION_
        ''' constants further down.
        ''' </summary>
        Public Const TYPE_600 As String = "600dpi"
        Public Const TYPE_400 As String = "400dpi"
        Public Const TYPE_200 As String = "200dpi"
        Public Const TYPE_OFF As String = "Off"
        Public Const TYPE_ON As String = "On"
        Public Const TYPE_IN_DOC As String = "In Doc"
        Public Const TYPE_OUT_DOC As String = "Out Doc"
        Public Const TYPE_TSI1 As String = "TSI1"
        Public Const TYPE_TSI2 As String = "TSI2"
        Public Const TYPE_TSI3 As String = "TSI3"
        Public Const TYPE_TSI4 As String = "TSI4"
        Public Const TYPE_TSI5 As String = "TSI5"
        Public Const TYPE_TSI6 As String = "TSI6"
        Public Const TYPE_TSI7 As String = "TSI7"
        Public Const TYPE_TSI8 As String = "TSI8"
        ''' <summary>
        ''' Quality codes are digit strings with gaps between them; because they are strings,
        ''' sorting them as text puts "10" before "2", so any ordering must convert them to numbers
        ''' first.
        ''' </summary>
        Public Const TYPE_QUALITY_DEFAULT As String = "1"
        Public Const TYPE_QUALITY_FINE As String = "2"
        Public Const TYPE_QUALITY_SUPER_FINE As String = "4"
        Public Const TYPE_QUALITY_HALF_TONE As String = "5"
        Public Const TYPE_QUALITY_SUPER_HALF_TONE As String = "7"
        Public Const TYPE_QUALITY_CHR_PIC_200 As String = "9"
        Public Const TYPE_QUALITY_CHR_PIC_400 As String = "10"
        Public Const TYPE_QUALITY_CHR_600 As String = "12"
        Public Const TYPE_QUALITY_PIC_600 As String = "13"
        Public Const TYPE_QUALITY_CHR_PIC_600 As String = "14"
        ''' <summary>
        ''' These quality values are words rather than digits, so a quality field may hold either
        ''' form and code reading it must check against both sets.
        ''' </summary>
        Public Const TYPE_QUALITY_TEXT As String = "Text"
        Public Const TYPE_QUALITY_PHOTO As String = "Photo"
        Public Const TYPE_QUALITY_TEXT_PHOTO As String = "Text+Photo"
        Public Const TYPE_QUALITY_MAP As String = "Map"
        Public Const TYPE_QUALITY_LIGHTER_TEXT As String = "LighterText"
        ''' <summary>
        ''' Six levels stored as the digit strings "0" to "5"; the same "1" and "2" also appear as
        ''' orientation, side, quality and selection codes, so the field decides the meaning.
        ''' </summary>
        Public Const TYPE_LIGHT As String = "0"
        Public Const TYPE_LITTLE_LIGHT As String = "1"
        Public Const TYPE_STANDARD As String = "2"
        Public Const TYPE_LITTLE_DEEP As String = "3"
        Public Const TYPE_DEEP As String = "4"
        Public Const TYPE_SPECIAL As String = "5"
        ''' <summary>
        ''' Ten density labels follow, from +4 to -4 plus a special one, against six digit codes
        ''' above; no mapping between the two sets appears here.
        ''' </summary>
        Public Const TYPE_DENSITY_P4 As String = "+4 Density"
        Public Const TYPE_DENSITY_P3 As String = "+3 Density"
        Public Const TYPE_DENSITY_P2 As String = "+2 Density"
        Public Const TYPE_DENSITY_P1 As String = "+1 Density"
        Public Const TYPE_DENSITY_NORMAL As String = "Normal Density"
        Public Const TYPE_DENSITY_M1 As String = "-1 Density"
        Public Const TYPE_DENSITY_M2 As String = "-2 Density"
        Public Const TYPE_DENSITY_M3 As String = "-3 Density"
        Public Const TYPE_DENSITY_M4 As String = "-4 Density"
        Public Const TYPE_DENSITY_SPECIAL As String = "Special Density"
        ''' <summary>
        ''' Orientation codes "1" to "4", with the TATE and YOKO suffixes kept as the names give
        ''' them.
        ''' </summary>
        Public Const TYPE_PORTRAIT_TATE As String = "1"
        Public Const TYPE_LANDSCAPE_TATE As String = "2"
        Public Const TYPE_LANDSCAPE_YOKO As String = "3"
        Public Const TYPE_PORTRAIT_YOKO As String = "4"
        ''' <summary>
        ''' TYPE_LEFT and TYPE_TOP reuse "1" and "2", the same text as TYPE_PORTRAIT_TATE and
        ''' TYPE_LANDSCAPE_TATE.
        ''' </summary>
        Public Const TYPE_LEFT As String = "1"
        Public Const TYPE_TOP As String = "2"
        ''' <summary>
        ''' Three text options for one setting, compared as exact strings including spaces.
        ''' </summary>
        Public Const TYPE_NO_PRESS As String = "No Press"
        Public Const TYPE_ONLY_BOTTOM As String = "Only Bottom"
        Public Const TYPE_TOP_AND_BOTTOM As String = "Top and Bottom"
        ''' <summary>
        ''' TYPE_REPORT_ON and TYPE_REPORT_OFF hold the same "On" and "Off" text as TYPE_ON and
        ''' TYPE_OFF.
        ''' </summary>
        Public Const TYPE_REPORT_ON As String = "On"
        Public Const TYPE_REPORT_OFF As String = "Off"
        Public Const TYPE_REPORT_TX_FAIL As String = "If TX Fail"
        Public Const TYPE_REPORT_DEFAULT As String = "Default"
        ''' <summary>
        ''' Direction words used as plain text values.
        ''' </summary>
        Public Const TYPE_TX As String = "Tx"
        Public Const TYPE_RX As String = "Rx"
        Public Const TYPE_POST As String = "Post"
        ''' <summary>
        ''' Language names used as text values; TYPE_AUTO holds the same "Auto" as
        ''' TYPE_PREPARATION_AUTO.
        ''' </summary>
        Public Const TYPE_JAPANESE As String = "Japanese"
        Public Const TYPE_ENGLISH As String = "English"
        Public Const TYPE_AUTO As String = "Auto"
        Public Const TYPE_STANDARD_BOOK As String = "Standard Book"
        Public Const TYPE_TOP_MARGIN As String = "Top Margin"

        ''' <summary>
        ''' Size labels end in " P" or " L"; "A4 P", "A4 L", "A3 P", "A5 P", "A5 L", "B4 P", "B5 P",
        ''' "B5 L" and "FLS" are also held by TYPE_SCAN_AREA_ constants below.
        ''' </summary>
        Public Const TYPE_A4_P As String = "A4 P"
        Public Const TYPE_A4_L As String = "A4 L"
        Public Const TYPE_A3_P As String = "A3 P"
        Public Const TYPE_Letter_P As String = "Letter P"
        Public Const TYPE_Letter_L As String = "Letter L"
        Public Const TYPE_B4_P As String = "B4 P"
        Public Const TYPE_B5_L As String = "B5 L"
        Public Const TYPE_Ledger As String = "Ledger"
        Public Const TYPE_Legal As String = "Legal"
        Public Const TYPE_A5_L As String = "A5 L"
        Public Const TYPE_A5_P As String = "A5 P"
        Public Const TYPE_B5_P As String = "B5 P"
        Public Const TYPE_FLS As String = "FLS"
        Public Const TYPE_Invoice_P As String = "Invoice P"
        Public Const TYPE_Invoice_L As String = "Invoice L"
        Public Const TYPE_Exec_P As String = "Exec. P"
        Public Const TYPE_Exec_L As String = "Exec. L"

        ''' <summary>
        ''' Scan-area labels; the letter and other inch sizes use the "8.5X11 P" form with an
        ''' upper-case X, not "Letter P" as in the list above, so text from one list will not match
        ''' a member of the other for those sizes.
        ''' </summary>
        Public Const TYPE_SCAN_AREA_AUTO As String = ""
        Public Const TYPE_SCAN_AREA_A4_P As String = "A4 P"
        Public Const TYPE_SCAN_AREA_A4_L As String = "A4 L"
        Public Const TYPE_SCAN_AREA_A3_P As String = "A3 P"
        Public Const TYPE_SCAN_AREA_A5_P As String = "A5 P"
        Public Const TYPE_SCAN_AREA_A5_L As String = "A5 L"
        Public Const TYPE_SCAN_AREA_B4_P As String = "B4 P"
        Public Const TYPE_SCAN_AREA_B5_P As String = "B5 P"
        Public Const TYPE_SCAN_AREA_B5_L As String = "B5 L"
        Public Const TYPE_SCAN_AREA_85X11_P As String = "8.5X11 P"
        Public Const TYPE_SCAN_AREA_85X11_L As String = "8.5X11 L"
        Public Const TYPE_SCAN_AREA_11X17 As String = "11X17"
        Public Const TYPE_SCAN_AREA_55X85_P As String = "5.5X8.5 P"
        Public Const TYPE_SCAN_AREA_55X85_L As String = "5.5X8.5 L"
        Public Const TYPE_SCAN_AREA_85X14 As String = "8.5X14"
        Public Const TYPE_SCAN_AREA_725X105_P As String = "7.25X10.5 P"
        Public Const TYPE_SCAN_AREA_725X105_L As String = "7.25X10.5 L"
        Public Const TYPE_SCAN_AREA_16K_P As String = "16K P"
        Public Const TYPE_SCAN_AREA_16K_L As String = "16K L"
        Public Const TYPE_SCAN_AREA_8K_P As String = "8K P"
        Public Const TYPE_SCAN_AREA_FLS As String = "FLS"

        ''' <summary>
        ''' Four subject choices plus an off value, matching the four slots Item_Subject1 to
        ''' Item_Subject4.
        ''' </summary>
        Public Const TYPE_SUBJECT_OFF As String = "Off"
        Public Const TYPE_SUBJECT_1 As String = "Subject1"
        Public Const TYPE_SUBJECT_2 As String = "Subject2"
        Public Const TYPE_SUBJECT_3 As String = "Subject3"
        Public Const TYPE_SUBJECT_4 As String = "Subject4"

        ''' <summary>
        ''' Preparation levels from +2 down to -6 plus Auto; each text carries the " PREP" suffix,
        ''' which comparisons must include.
        ''' </summary>
        Public Const TYPE_PREPARATION_AUTO As String = "Auto"
        Public Const TYPE_PREPARATION_P2 As String = "+2 PREP"
        Public Const TYPE_PREPARATION_P1 As String = "+1 PREP"
        Public Const TYPE_PREPARATION_NORMAL As String = "Normal PREP"
        Public Const TYPE_PREPARATION_M1 As String = "-1 PREP"
        Public Const TYPE_PREPARATION_M2 As String = "-2 PREP"
        Public Const TYPE_PREPARATION_M3 As String = "-3 PREP"
        Public Const TYPE_PREPARATION_M4 As String = "-4 PREP"
        Public Const TYPE_PREPARATION_M5 As String = "-5 PREP"
        Public Const TYPE_PREPARATION_M6 As String = "-6 PREP"

        ''' <summary>
        ''' TYPE_RESOLUTION_200X100DPI uses a lower-case x, unlike the upper-case X of the scan-area
        ''' labels.
        ''' </summary>
        Public Const TYPE_RESOLUTION_200X100DPI As String = "200x100dpi"
        Public Const TYPE_RESOLUTION_200DPI As String = "200dpi"
        Public Const TYPE_RESOLUTION_300DPI As String = "300dpi"
        Public Const TYPE_RESOLUTION_400DPI As String = "400dpi"
        Public Const TYPE_RESOLUTION_600DPI As String = "600dpi"

        ''' <summary>
        ''' TYPE_FILE_FORMAT_COMPACT_PDF contains a space, so it must be matched as a whole string.
        ''' </summary>
        Public Const TYPE_FILE_FORMAT_TIFF As String = "TIFF"
        Public Const TYPE_FILE_FORMAT_PDF As String = "PDF"
        Public Const TYPE_FILE_FORMAT_COMPACT_PDF As String = "Compact PDF"
        Public Const TYPE_FILE_FORMAT_JPG As String = "JPG"

        ''' <summary>
        ''' Same text as TYPE_YES and TYPE_NO.
        ''' </summary>
        Public Const TYPE_PAGE_DEVISION_YES As String = "Yes"
        Public Const TYPE_PAGE_DEVISION_NO As String = "No"

        ''' <summary>
        ''' The selected flag is the text "1", not an integer or Boolean, and shares that text with
        ''' several other codes here.
        ''' </summary>
        Public Const TYPE_PRORAM_SELECTED As String = "1"
        ''' <summary>
        ''' Slot indices into one setting row, running 0 to 136 without gaps except where noted, so
        ''' any array holding a full row needs 137 elements.
        ''' </summary>
        Public Const Item_OneTouchNo As Integer = 0
        Public Const Item_IndexName As Integer = 1
        Public Const Item_OneTouchType As Integer = 2
        Public Const Item_Abbr_Program_No As Integer = 3
        Public Const Item_Name As Integer = 4
        Public Const Item_SubName As Integer = 5
        Public Const Item_MainSub As Integer = 6
        Public Const Item_AddressPhone As Integer = 7
        Public Const Item_ComMode As Integer = 8
        Public Const Item_FCodeSubAddress As Integer = 9
        Public Const Item_FCodePassword As Integer = 10
        Public Const Item_SEP As Integer = 11
        Public Const Item_TxSize As Integer = 12
        Public Const Item_TxQuality As Integer = 13
        Public Const Item_EnCoding As Integer = 14
        Public Const Item_FileType As Integer = 15
        Public Const Item_RelayNo As Integer = 16
        Public Const Item_LoginName As Integer = 17
        Public Const Item_LoginPassword As Integer = 18
        Public Const Item_PortNumber As Integer = 19
        Public Const Item_MaxTxSpeed As Integer = 20
        Public Const Item_Anonymous As Integer = 21
        Public Const Item_G4Protocol As Integer = 22
        Public Const Item_International As Integer = 23
        Public Const Item_RateType As Integer = 24
        Public Const Item_Width As Integer = 25
        Public Const Item_ModemAbi As Integer = 26
        Public Const Item_DensityQuality As Integer = 27
        Public Const Item_G4OnOff As Integer = 28
        Public Const Item_V34Function As Integer = 29
        Public Const Item_V8Function As Integer = 30
        ''' <summary>
        ''' Item_Group_n is 30 + n: Item_Group_1 is 31 and Item_Group_5 is 35.
        ''' </summary>
        Public Const Item_Group_1 As Integer = 31
        Public Const Item_Group_2 As Integer = 32
        Public Const Item_Group_3 As Integer = 33
        Public Const Item_Group_4 As Integer = 34
        Public Const Item_Group_5 As Integer = 35
        Public Const Item_TSI As Integer = 36
        Public Const Item_ImageQuality As Integer = 37
        Public Const Item_Contrast As Integer = 38
        Public Const Item_RealTime As Integer = 39
        Public Const Item_TXMarker As Integer = 40
        Public Const Item_TXReport As Integer = 41
        Public Const Item_PassWordTX As Integer = 42
        Public Const Item_Reduction As Integer = 43
        Public Const Item_TwoInOne As Integer = 44
        Public Const Item_TwoSidedTx As Integer = 45
        Public Const Item_DestInsert As Integer = 46
        Public Const Item_PriorityTX As Integer = 47
        ''' <summary>
        ''' Item_OnProgram_n is 47 + n: n = 1 gives 48 and n = 30 gives 77, so the thirty slots are
        ''' contiguous.
        ''' </summary>
        Public Const Item_OnProgram_01 As Integer = 48
        Public Const Item_OnProgram_02 As Integer = 49
        Public Const Item_OnProgram_03 As Integer = 50
        Public Const Item_OnProgram_04 As Integer = 51
        Public Const Item_OnProgram_05 As Integer = 52
        Public Const Item_OnProgram_06 As Integer = 53
        Public Const Item_OnProgram_07 As Integer = 54
        Public Const Item_OnProgram_08 As Integer = 55
        Public Const Item_OnProgram_09 As Integer = 56
        Public Const Item_OnProgram_10 As Integer = 57
        Public Const Item_OnProgram_11 As Integer = 58
        Public Const Item_OnProgram_12 As Integer = 59
        Public Const Item_OnProgram_13 As Integer = 60
        Public Const Item_OnProgram_14 As Integer = 61
        Public Const Item_OnProgram_15 As Integer = 62
        Public Const Item_OnProgram_16 As Integer = 63
        Public Const Item_OnProgram_17 As Integer = 64
        Public Const Item_OnProgram_18 As Integer = 65
        Public Const Item_OnProgram_19 As Integer = 66
        Public Const Item_OnProgram_20 As Integer = 67
        Public Const Item_OnProgram_21 As Integer = 68
        Public Const Item_OnProgram_22 As Integer = 69
        Public Const Item_OnProgram_23 As Integer = 70
        Public Const Item_OnProgram_24 As Integer = 71
        Public Const Item_OnProgram_25 As Integer = 72
        Public Const Item_OnProgram_26 As Integer = 73
        Public Const Item_OnProgram_27 As Integer = 74
        Public Const Item_OnProgram_28 As Integer = 75
        Public Const Item_OnProgram_29 As Integer = 76
        Public Const Item_OnProgram_30 As Integer = 77
        ''' <summary>
        ''' The count slot comes first, then 25 slots at 79 + (g - 1) * 5 + (s - 1) for group g and
        ''' station s, each from 1 to 5.
        ''' </summary>
        Public Const Item_RelayStationCount As Integer = 78
        ''' <summary>
        ''' Worked case: group 3, station 2 gives 79 + 2 * 5 + 1 = 90, the value of
        ''' Item_RelayStationGroup_3_2; group 5, station 5 gives 79 + 20 + 4 = 103.
        ''' </summary>
        Public Const Item_RelayStationGroup_1_1 As Integer = 79
        Public Const Item_RelayStationGroup_1_2 As Integer = 80
        Public Const Item_RelayStationGroup_1_3 As Integer = 81
        Public Const Item_RelayStationGroup_1_4 As Integer = 82
        Public Const Item_RelayStationGroup_1_5 As Integer = 83
        Public Const Item_RelayStationGroup_2_1 As Integer = 84
        Public Const Item_RelayStationGroup_2_2 As Integer = 85
        Public Const Item_RelayStationGroup_2_3 As Integer = 86
        Public Const Item_RelayStationGroup_2_4 As Integer = 87
        Public Const Item_RelayStationGroup_2_5 As Integer = 88
        Public Const Item_RelayStationGroup_3_1 As Integer = 89
        Public Const Item_RelayStationGroup_3_2 As Integer = 90
        Public Const Item_RelayStationGroup_3_3 As Integer = 91
        Public Const Item_RelayStationGroup_3_4 As Integer = 92
        Public Const Item_RelayStationGroup_3_5 As Integer = 93
        Public Const Item_RelayStationGroup_4_1 As Integer = 94
        Public Const Item_RelayStationGroup_4_2 As Integer = 95
        Public Const Item_RelayStationGroup_4_3 As Integer = 96
        Public Const Item_RelayStationGroup_4_4 As Integer = 97
        Public Const Item_RelayStationGroup_4_5 As Integer = 98
        Public Const Item_RelayStationGroup_5_1 As Integer = 99
        Public Const Item_RelayStationGroup_5_2 As Integer = 100
        Public Const Item_RelayStationGroup_5_3 As Integer = 101
        Public Const Item_RelayStationGroup_5_4 As Integer = 102
        Public Const Item_RelayStationGroup_5_5 As Integer = 103
        ''' <summary>
        ''' The doubled Item_ prefix is part of the name and must be written as shown.
        ''' </summary>
        Public Const Item_Item_ProgramType As Integer = 104
        Public Const Item_ConfTXPassWord As Integer = 105
        Public Const Item_ConfMailNumber As Integer = 106
        Public Const Item_TimerSet As Integer = 107
        Public Const Item_Interval As Integer = 108
        Public Const Item_DeptCode As Integer = 109
        Public Const Item_RemoteCopy As Integer = 110
        Public Const Item_TermCode As Integer = 111
        Public Const Item_ConfTX As Integer = 112
        Public Const Item_AutoSet As Integer = 113
        Public Const Item_ComSize As Integer = 114
        Public Const Item_ReportImage As Integer = 115
        Public Const Item_OneTouchForReply As Integer = 116
        Public Const Item_OneTouchForEmail As Integer = 117
        Public Const Item_SubjectSelect As Integer = 118
        Public Const Item_TSISelect As Integer = 119
        Public Const Item_RotationTX As Integer = 120
        Public Const Item_FileNameToEmail As Integer = 121
        Public Const Item_MultiAddress As Integer = 122
        Public Const Item_OriginalDirection As Integer = 123
        Public Const Item_OriginalBind As Integer = 124
        Public Const Item_LanguageSelectedLCD As Integer = 125
        Public Const Item_LanguageSelectedTSI As Integer = 126
        Public Const Item_LanguageSelectedCOM As Integer = 127
        ''' <summary>
        ''' These two slots are the last of the first run; the seven below continue from 130.
        ''' </summary>
        Public Const Item_SmtpAuthUserID As Integer = 128
        Public Const Item_SmtpAuthPassword As Integer = 129

        ''' <summary>
        ''' Slots 130 to 136 extend the row; code that sizes or loops over a row must reach 136 to
        ''' include them.
        ''' </summary>
        Public Const Item_ColorMode As Integer = 130
        Public Const Item_Preparation As Integer = 131
        Public Const Item_Resolution As Integer = 132
        Public Const Item_FileFormat As Integer = 133
        Public Const Item_PageDivision As Integer = 134
        Public Const Item_SubDestOnetouchNo As Integer = 135
        Public Const Item_ColorAbility As Integer = 136

        ''' <summary>
        ''' A second index set restarts at 0, so Item_FAX and Item_OneTouchNo are both 0; an index
        ''' is only correct against the table its own set describes.
        ''' </summary>
        Public Const Item_FAX As Integer = 0
        Public Const Item_LINE_MODEL As Integer = 1
        Public Const Item_N1 As Integer = 2
        Public Const Item_KM As Integer = 3
        Public Const Item_N2 As Integer = 4
        Public Const Item_HDD As Integer = 5
        ''' <summary>
        ''' The MODE slots are named by the numbers in their names and are not in numeric order by
        ''' those names; the slot value, not the name, gives the position.
        ''' </summary>
        Public Const Item_MODE000_3 As Integer = 6
        Public Const Item_MODE000_6 As Integer = 7
        Public Const Item_MODE000_7 As Integer = 8
        Public Const Item_MODE013_2 As Integer = 9
        Public Const Item_MODE018_0 As Integer = 10
        Public Const Item_MODE027_3 As Integer = 11
        Public Const Item_MODE034_3 As Integer = 12
        Public Const Item_MODE197_6 As Integer = 13
        Public Const Item_MODE366_4 As Integer = 14
        Public Const Item_MODE366_6 As Integer = 15
        Public Const Item_MODE381_7 As Integer = 16
        Public Const Item_MODE792_7 As Integer = 17
        Public Const Item_MODE795_07 As Integer = 18
        Public Const Item_MODE475_3 As Integer = 19
        Public Const Item_MODE476_7 As Integer = 20
        Public Const Item_MODE476_5 As Integer = 21
        Public Const Item_MODE476_4 As Integer = 22
        Public Const Item_MODE476_3 As Integer = 23
        Public Const Item_MODE476_2 As Integer = 24
        Public Const Item_MODE476_1 As Integer = 25
        Public Const Item_MODE476_0 As Integer = 26
        Public Const Item_MODE477_7 As Integer = 27
        ''' <summary>
        ''' Item_SIP takes 28, placed between Item_MODE477_7 and Item_MODE477_4.
        ''' </summary>
        Public Const Item_SIP As Integer = 28
        Public Const Item_MODE477_4 As Integer = 29
        Public Const Item_MODE051_4 As Integer = 30
        Public Const Item_MODE052 As Integer = 31
        ''' <summary>
        ''' Item_MODE200_4 and Item_MODE201 take 30 and 31, the same values as Item_MODE051_4 and
        ''' Item_MODE052, so indexing with either name of a pair reads the same slot.
        ''' </summary>
        Public Const Item_MODE200_4 As Integer = 30
        Public Const Item_MODE201 As Integer = 31
        ''' <summary>
        ''' The run continues from 32 after the two reused values.
        ''' </summary>
        Public Const Item_SIPUSE As Integer = 32
        Public Const Item_SumerTime As Integer = 33
        Public Const Item_NwetWork As Integer = 34
        ''' <summary>
        ''' Slots 35 to 44 follow the destination kinds, each spelled as its name stands.
        ''' </summary>
        Public Const Item_G3 As Integer = 35
        Public Const Item_E_Mail As Integer = 36
        Public Const Item_LanFax As Integer = 37
        Public Const Item_SipFax As Integer = 38
        Public Const Item_IP_Relay As Integer = 39
        Public Const Item_PC_Email As Integer = 40
        Public Const Item_Scaner As Integer = 41
        Public Const Item_ScanToFtp As Integer = 42
        Public Const Item_PC_SMB As Integer = 43
        Public Const Item_G3_2 As Integer = 44
        Public Const Item_Target As Integer = 45
        Public Const Item_2ini As Integer = 46
        Public Const Item_Dup As Integer = 47
        Public Const Item_ADF As Integer = 48
        Public Const Item_Stamp As Integer = 49
        Public Const Item_NMType As Integer = 50
        ''' <summary>
        ''' Each relay entry takes a pair: IP at 49 + 2n and Domain at 50 + 2n, so n = 1 gives 51
        ''' and 52 and n = 8 gives 65 and 66.
        ''' </summary>
        Public Const Item_RelayIpAddr1_IP As Integer = 51
        Public Const Item_RelayIpAddr1_Domain As Integer = 52
        Public Const Item_RelayIpAddr2_IP As Integer = 53
        Public Const Item_RelayIpAddr2_Domain As Integer = 54
        Public Const Item_RelayIpAddr3_IP As Integer = 55
        Public Const Item_RelayIpAddr3_Domain As Integer = 56
        Public Const Item_RelayIpAddr4_IP As Integer = 57
        Public Const Item_RelayIpAddr4_Domain As Integer = 58
        Public Const Item_RelayIpAddr5_IP As Integer = 59
        Public Const Item_RelayIpAddr5_Domain As Integer = 60
        Public Const Item_RelayIpAddr6_IP As Integer = 61
        Public Const Item_RelayIpAddr6_Domain As Integer = 62
        Public Const Item_RelayIpAddr7_IP As Integer = 63
        Public Const Item_RelayIpAddr7_Domain As Integer = 64
        Public Const Item_RelayIpAddr8_IP As Integer = 65
        Public Const Item_RelayIpAddr8_Domain As Integer = 66
        ''' <summary>
        ''' Item_Subject1 to Item_Subject4 occupy 68 to 71, ending this set at 71, so a full table
        ''' of it needs 72 elements.
        ''' </summary>
        Public Const Item_FLS As Integer = 67
        Public Const Item_Subject1 As Integer = 68
        Public Const Item_Subject2 As Integer = 69
        Public Const Item_Subject3 As Integer = 70
        Public Const Item_Subject4 As Integer = 71
        ''' <summary>
        ''' A third index set for box data restarts at 0 with three slots.
        ''' </summary>
        Public Const Item_BoxID As Integer = 0
        Public Const Item_BoxName As Integer = 1
        Public Const Item_BoxNumber As Integer = 2

        ''' <summary>
        ''' List keys are the exact strings callers look up; the values start with "Tig_", which is
        ''' part of the key and must be kept.
        ''' </summary>
        Public Const COMBO_LIST_TIGRIS_OneTouchType As String = "Tig_OneTouchType"
        Public Const COMBO_LIST_TIGRIS_ComModeMain As String = "Tig_ComModeMain"
        Public Const COMBO_LIST_TIGRIS_ComModeSub As String = "Tig_ComModeSub"
        Public Const COMBO_LIST_TIGRIS_MainSub As String = "Tig_MainSub"
        Public Const COMBO_LIST_TIGRIS_Encoding As String = "Tig_Encoding"
        Public Const COMBO_LIST_TIGRIS_FileType As String = "Tig_FileType"
        Public Const COMBO_LIST_TIGRIS_TxSize As String = "Tig_TxSize"
        Public Const COMBO_LIST_TIGRIS_TxQuality As String = "Tig_TxQuality"
        Public Const COMBO_LIST_TIGRIS_MaxTXSpeed As String = "Tig_MaxTXSpeed"
        Public Const COMBO_LIST_TIGRIS_International As String = "Tig_International"
        Public Const COMBO_LIST_TIGRIS_PassiveMode As String = "Tig_PassiveMode"
        Public Const COMBO_LIST_TIGRIS_ProxyUse As String = "Tig_ProxyUse"
        Public Const COMBO_LIST_TIGRIS_Anonymous As String = "Tig_Anonymous"
        Public Const COMBO_LIST_TIGRIS_IpRelay As String = "Tig_IpRelay"
        Public Const COMBO_LIST_TIGRIS_TSI As String = "Tig_TSI"
        ''' <summary>
        ''' The value is spelled "Tig_TSISelct", so anything keyed on this text must match that
        ''' spelling, not the constant name.
        ''' </summary>
        Public Const COMBO_LIST_TIGRIS_TSISelect As String = "Tig_TSISelct"
        Public Const COMBO_LIST_TIGRIS_RealTime As String = "Tig_RealTime"
        Public Const COMBO_LIST_TIGRIS_TXMarker As String = "Tig_TXMarker"
        Public Const COMBO_LIST_TIGRIS_TXReport As String = "Tig_TXReport"
        Public Const COMBO_LIST_TIGRIS_TXReportBroadcast As String = "Tig_TXReportBroadcast"
        Public Const COMBO_LIST_TIGRIS_PassWordTX As String = "Tig_PassWordTX"
        Public Const COMBO_LIST_TIGRIS_Reduction As String = "Tig_Reduction"
        Public Const COMBO_LIST_TIGRIS_TwoInOne As String = "Tig_TwoInOne"
        Public Const COMBO_LIST_TIGRIS_TwoSidedTx As String = "Tig_TwoSidedTx"
        Public Const COMBO_LIST_TIGRIS_DestInsert As String = "Tig_DestInsert"
        Public Const COMBO_LIST_TIGRIS_PriorityTX As String = "Tig_PriorityTX"
        Public Const COMBO_LIST_TIGRIS_ProgramType As String = "Tig_ProgramType"
        Public Const COMBO_LIST_TIGRIS_ConfTX As String = "Tig_ConfTX"
        Public Const COMBO_LIST_TIGRIS_ComSize As String = "Tig_ComSize"
        Public Const COMBO_LIST_TIGRIS_RotationTX As String = "Tig_RotationTX"
        Public Const COMBO_LIST_TIGRIS_ImageQuality As String = "Tig_ImageQuality"
        Public Const COMBO_LIST_TIGRIS_Contrast As String = "Tig_Contrast"
        Public Const COMBO_LIST_TIGRIS_OriginalBind As String = "Tig_OriginalBind"
        Public Const COMBO_LIST_TIGRIS_OriginalDirection As String = "Tig_OriginalDirection"
        Public Const COMBO_LIST_TIGRIS_RemoteCopy As String = "Tig_RemoteCopy"
        Public Const COMBO_LIST_TIGRIS_SubjectSelect As String = "Tig_SubjectSelect"
        Public Const COMBO_LIST_TIGRIS_TimerSet As String = "Tig_TimerSet"

        ''' <summary>
        ''' The _CG, _C and _G keys are separate strings from the plain Resolution and FileFormat
        ''' keys and resolve to separate lists.
        ''' </summary>
        Public Const COMBO_LIST_TIGRIS_Preparation As String = "Tig_Preparation"
        Public Const COMBO_LIST_TIGRIS_Resolution As String = "Tig_Resolution"
        Public Const COMBO_LIST_TIGRIS_Resolution_CG As String = "Tig_Resolution_CG"
        Public Const COMBO_LIST_TIGRIS_FileFormat As String = "Tig_FileFormat"
        Public Const COMBO_LIST_TIGRIS_FileFormat_C As String = "Tig_FileFormat_C"
        Public Const COMBO_LIST_TIGRIS_FileFormat_G As String = "Tig_FileFormat_G"
        ''' <summary>
        ''' Enable and disable are the text "1" and "0", so a check must compare strings, not
        ''' Booleans or integers.
        ''' </summary>
        Public Const EnableComMode As String = "1"
        Public Const DisableComMode As String = "0"
        ''' <summary>
        ''' DEFAULT_COLORMODE holds the same text as COLORMODE_BLACKANDWHITE and COLORABILITY_BW, so
        ''' these three compare as equal.
        ''' </summary>
        Public Const COLORMODE_FULLCOLOR As String = "Full Color"
        Public Const COLORMODE_GRAYSCALE As String = "Gray Scale"
        Public Const COLORMODE_BLACKANDWHITE As String = "Black and White"
        Public Const DEFAULT_COLORMODE As String = "Black and White"
        ''' <summary>
        ''' Three text values for the type kept in slot Item_NMType; note the double T in the
        ''' constant names.
        ''' </summary>
        Public Const NMTTYPE_KM As String = "KM"
        Public Const NMTTYPE_NEC As String = "NEC"
        Public Const NMTTYPE_OEM As String = "OEM"
        ''' <summary>
        ''' Region names used as exact text values.
        ''' </summary>
        Public Const TREAT_JAPAN As String = "Japan"
        Public Const TREAT_US As String = "US"
        Public Const TREAT_EUROPE As String = "Europe"
        Public Const TREAT_OTHER As String = "Other"

        ''' <summary>
        ''' These are Shared fields, not Const, so they can be reassigned at run time and every
        ''' reader sees the change; the extension is stored without a leading dot.
        ''' </summary>
        Public Shared MFP_FILE_EXT As String = "bin"
        ''' <summary>
        ''' The text pairs a label and a wildcard pattern separated by a bar, the form the .NET file
        ''' dialog Filter property takes.
        ''' </summary>
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

    End Class

    ''' <summary>
    ''' Send-mode names as Shared fields; they can be reassigned at run time and any change is seen
    ''' everywhere in the process.
    ''' </summary>
    Public Class CProgramSendMode
        Public Shared FAX As String = "Fax"
        Public Shared IFAX As String = "Ifax"
        Public Shared EMAIL As String = "Email"
        Public Shared FTP As String = "Ftp"
        Public Shared SMB As String = "Smb"
        Public Shared BOX As String = "Box"
        Public Shared BOXFIERY As String = "BoxFiery"
        Public Shared BOXBODY As String = "BoxBody"
        ''' <summary>
        ''' These three exist only in CProgramSendMode; GROUP holds "GroupAbbr", not "Group", so
        ''' comparisons must use the stored text.
        ''' </summary>
        Public Shared ABBR As String = "Abbr"
        Public Shared GROUP As String = "GroupAbbr"
        Public Shared NONE As String = "None"
    End Class

    ''' <summary>
    ''' Holds the same eight names with the same text as the first eight of CProgramSendMode, so a
    ''' value from one class compares equal to its match in the other.
    ''' </summary>
    Public Class CSendMode
        Public Shared FAX As String = "Fax"
        Public Shared IFAX As String = "Ifax"
        Public Shared EMAIL As String = "Email"
        Public Shared FTP As String = "Ftp"
        Public Shared SMB As String = "Smb"
        Public Shared BOX As String = "Box"
        Public Shared BOXFIERY As String = "BoxFiery"
        Public Shared BOXBODY As String = "BoxBody"
    End Class

End Namespace
