Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Namespace V53toV421.Common
Public Class CCommon

    ''' <summary>
    ''' Flags are matched by member name rather than numeric value, so the result stays correct even
    ''' if the two enums number their members differently.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
        ' New on an enum yields its zero value, and that value is returned for any input not
        ' listed below.
        Dim result As New DataObjectV421.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.FromClient
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.FromClient
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.FromServer
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.FromServer
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ItemDelete
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.ItemDelete
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ItemEdited
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.ItemEdited
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ItemNew
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.ItemNew
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Normal
                result = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Normal
        End Select
        Return result
    End Function


End Class
End Namespace
