Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521
Namespace V42toV521.Common
''' <summary>
''' 変換処理用共通クラス
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' Maps each older edit flag to the member of the same name in the newer enum. A value not
    ''' listed leaves _EditFlag521 unassigned, so the enum's default (zero) value is returned. A
    ''' member added to the older enum needs its own Case to be carried over.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        Dim _EditFlag521 As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case V42.Device.Common.CEnumDefine.EEditFlag.Additional
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.Additional
            Case V42.Device.Common.CEnumDefine.EEditFlag.AllInitialized
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.AllInitialized
            Case V42.Device.Common.CEnumDefine.EEditFlag.Value
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.Value
            Case V42.Device.Common.CEnumDefine.EEditFlag.Identification
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.Identification
            Case V42.Device.Common.CEnumDefine.EEditFlag.Initialized
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.Initialized
            Case V42.Device.Common.CEnumDefine.EEditFlag.DestnationNos
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.DestnationNos
            Case V42.Device.Common.CEnumDefine.EEditFlag.DestnationNosAuth
                _EditFlag521 = V521.Device.Common.CEnumDefine.EEditFlag.DestnationNosAuth
        End Select

        Return _EditFlag521

    End Function
End Class
End namespace
