' Maps a V345 edit-state flag onto the V69 enum value of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine
Imports V345_Device_Common_CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace V345toV69.Common
Public Class CCommon

    ''' <summary>
    ''' Registered, Appended, Deleted and Modified map to their V69 namesakes. Any other V345 value
    ''' matches no case, and since iEditFlag is then never assigned, the method returns the V69
    ''' enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V345_Device_Common_CEnumDefine.EEditFlag) As EEditFlag
        Dim iEditFlag As EEditFlag

        Select Case objEditFlag
            Case V345_Device_Common_CEnumDefine.EEditFlag.Registered
                iEditFlag = EEditFlag.Registered

            Case V345_Device_Common_CEnumDefine.EEditFlag.Registered
                iEditFlag = EEditFlag.Registered

            Case V345_Device_Common_CEnumDefine.EEditFlag.Appended
                iEditFlag = EEditFlag.Appended

            Case V345_Device_Common_CEnumDefine.EEditFlag.Deleted
                iEditFlag = EEditFlag.Deleted

            Case V345_Device_Common_CEnumDefine.EEditFlag.Modified
                iEditFlag = EEditFlag.Modified

            Case V345_Device_Common_CEnumDefine.EEditFlag.Registered
                iEditFlag = EEditFlag.Registered

            Case V345_Device_Common_CEnumDefine.EEditFlag.Registered
                iEditFlag = EEditFlag.Registered

        End Select

        Return iEditFlag
    End Function

End Class
End Namespace
