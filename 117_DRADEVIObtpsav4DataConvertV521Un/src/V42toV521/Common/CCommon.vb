' Maps each V42 edit flag to the V521 enum member of the same name, one case per flag.
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521
Namespace V42toV521.Common
''' <summary>
''' 変換処理用共通クラス
''' </summary>
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        ' Stays at the enum's default zero value when objEditFlag matches none of the seven cases,
        ' so an unlisted input returns that value instead of raising an error.
        Dim _EditFlag521 As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        ' Matching is by member, not by numeric value, so the two enums may number their members
        ' differently.
        Select Case objEditFlag
            Case V42.Device.Common.CEnumDefine.EEditFlag.Modified
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V42.Device.Common.CEnumDefine.EEditFlag.Appended
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V42.Device.Common.CEnumDefine.EEditFlag.Deleted
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V42.Device.Common.CEnumDefine.EEditFlag.Registered
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V42.Device.Common.CEnumDefine.EEditFlag.OnError
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return _EditFlag521

    End Function
End Class
End namespace
