Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace V40toV54.Common
Public Class CCommon

    ''' <summary>
    ''' Each V4.0 edit flag maps to the V5.4 member of the same name. A value outside these cases
    ''' falls through and returns the enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EltNone : Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EltNone
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EltDisable : Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EltDisable
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EltEnable : Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EltEnable
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EltCreate : Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EltCreate
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EltEdit : Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EltEdit
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EltRefresh : Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EltRefresh
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EltDelete : Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.EltDelete

        End Select

    End Function

    ''' <summary>
    ''' Nothing or "" gives False; anything else goes through CBool, so "True" gives True and "0"
    ''' gives False. Text that is neither a Boolean nor a number throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        End If

        Return CBool(strParam)
    End Function

End Class
End Namespace
