' Maps the V55 edit-state enum onto the V41 one by matching member names.
Namespace V55toV41.Common
Public Class CCommon

#Region "設定状態値変換"
    ''' <summary>
    ''' Modified, Registered and OnError become the V41 members of the same name. Any other V55
    ''' value matches no Case, so objRes keeps the zero value of the V41 enum, and that value is
    ''' returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Dim objRes As DataObjectV41.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                objRes = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select

        Return objRes
    End Function
#End Region

End Class
End Namespace
