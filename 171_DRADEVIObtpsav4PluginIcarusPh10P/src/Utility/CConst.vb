' Holds shared values for the Utility area: the backup file extension, the file-dialog filter, and
' the enumeration that names admin setting controls.
Namespace Utility
    Public Class CConst

        ''' <summary>
        ''' These are Public Shared fields, not Const, so any code can reassign them at run time.
        ''' </summary>
        Public Shared MFP_FILE_EXT As String = "bin"
        ''' <summary>
        ''' Follows the FileDialog.Filter format, a description and a pattern separated by a pipe;
        ''' the pattern's extension matches MFP_FILE_EXT.
        ''' </summary>
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

        ''' <summary>
        ''' The setting controls of the admin pages, as ErrorList and the pages' helpers name the item
        ''' an error belongs to.
        ''' </summary>
        Public Enum TypeAdminSetting
            ''' <summary>
            ''' Members take implicit values from 0 in declaration order, so ctlDeviceName is 0 and
            ''' the 69th member, ctlRingPattern2nd, is 68. Inserting a member shifts every value
            ''' after it, while appending keeps the existing values.
            ''' </summary>
            ctlDeviceName
            ctlSerialNumber
            ctlLocation
            ctlAdminName
            ctlAdminPhone
            ctlAdminEmail
            ctlAppKey1
            ctlAppKey2
            ctlAppKey3
            ctlAppKey4
            ctlAppSetting
            ctlDpwsExtensionEnable
            ctlFaxID
            ctlFaxIdNameList
            ctlFaxIdName
            ctlTtiInfo
            ctlTTIFontHeight
            ctlRtiInfo
            ctlPrintReceiversName
            ctlDialType
            ctlReceiveType
            ctlNumberOfReceive
            ctlTimeOfReceive
            ctlNumberOfRedial
            ctlIntervalOfRedial
            ctlAutoCircuitChange
            ctlAnsweringDevice
            ctlSoundEnable
            ctlSoundVolume
            ctlSoundVolumeSR
            ctlManualReceptionV34
            ctlRingPattern
            ctlExternalPhoneSeparation
            ctlReceivePrintPermission
            ctlSenderInfoApportion
            ctlFaxSendCircuitSetting
            ctlSoftKey1
            ctlSoftKey2
            ctlSoftKey3
            ctlSoftKey4
            ctlSoftKey5
            ctlSoftKey6
            ctlLine3Setting
            ctlFaxIdName3
            ctlDialType3rd
            ctlRingPattern3rd
            ctlNumberOfReceive3rd
            ctlTimeOfReceive3rd
            ctlSoundEnable3rd
            ctlFaxIDMulti3
            ctlAdminSendAuthPassword
            ctlInputTwiceSend
            ctlInputTwiceRegistration
            ctlLine4Setting
            ctlFaxIdName4
            ctlDialType4th
            ctlRingPattern4th
            ctlNumberOfReceive4th
            ctlTimeOfReceive4th
            ctlSoundEnable4th
            ctlFaxIDMulti4
            ''' <summary>
            ''' The second-line items come after the third- and fourth-line groups, so
            ''' ctlLine2Setting has the value 61.
            ''' </summary>
            ctlLine2Setting
            ctlFaxIdName2
            ctlDialType2nd
            ctlNumberOfReceive2nd
            ctlTimeOfReceive2nd
            ctlSoundEnable2nd
            ctlFaxIDMulti2
            ctlRingPattern2nd
        End Enum

    End Class
End Namespace
