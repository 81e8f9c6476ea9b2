Namespace V511stoV50.Common
Public Class CCommon

    ''' <summary>
    ''' Get editflag from 5.1.1s to 5.0
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        ' Maps each V511s edit flag to the V50 member of the same name. A value not listed leaves
        ' _result at the enum's zero value, so it is returned as that value rather than raising an
        ' error.
        Dim _result As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.AdminData
                _result = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.AdminData
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotEdit
                _result = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotEdit
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.WithAuthAll
                _result = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.WithAuthAll
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.WithAuthUser
                _result = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.WithAuthUser
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.WithAuthGuest
                _result = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.WithAuthGuest
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.WithAuthCustomGroup
                _result = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.WithAuthCustomGroup
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.WithAuthManagerGroup
                _result = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.WithAuthManagerGroup
        End Select
        Return _result
    End Function
End Class
End Namespace
