Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V41toV421.Common
    ''' <summary>
    ''' Shared helpers for the 41 to 421 conversion.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Parse to enum type from v41 to v421
        ''' </summary>
        ''' <param name="objEditFlag">enum from v41</param>
        ''' <returns>enum type of v421</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            Dim eConvEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Each 41 edit flag maps to its renamed 421 value. A value with no Case here returns
            ' the default of the 421 enum, the value zero, so any new member added to the 41 enum
            ' needs a matching Case.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.COM_EDITFLAG_EDITABLE
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.READ_WRITE
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.COM_EDITFLAG_NOTCARE
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NOT_CARE
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.COM_EDITFLAG_NOTDISPLAY
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NOT_DISPLAY
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.COM_EDITFLAG_NOTDISPLAY_CANNOTEDIT
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NOT_DISPLAY_CANNOT_EDIT
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.COM_EDITFLAG_READONLY
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.READ_ONLY
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.COM_EDITFLAG_READONLY_FILLED_BY_ASTERISK
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.READ_ONLY_FILLED_BY_ASTERISK
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.COM_EDITFLAG_READONLY_NOTDISPLAY_IN_ADDRESSLIST
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.READ_ONLY_NOT_DISPLAY_IN_ADDRESS_LIST
            End Select
            Return eConvEditFlag
        End Function

    End Class
End Namespace
