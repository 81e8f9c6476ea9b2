Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine

Namespace V55toV422.Common
Public Class CCommon

    ''' <summary>
    ''' Maps edit flags by name, one to one. A value not listed here falls out of the Select without
    ''' an error, and the function then returns the enum's default value, zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Project
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Project
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Personal
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Personal
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Ppi_ServerUser
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Ppi_ServerUser
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Ppi_DeviceUser
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Ppi_DeviceUser
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Project_AddShare
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Project_AddShare
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Personal_AddShare
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Personal_AddShare
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Public_AddShare
                Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Public_AddShare
        End Select
    End Function

End Class
End Namespace
