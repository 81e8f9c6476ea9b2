Imports DradeVio.Bt.Psa.V4

Namespace V611toV41.Common

    ''' <summary>
    ''' 共通変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V611 edit flag to the V41 value of the same name. A value not listed reaches
        ''' Case Else, which returns nothing, so the function yields the V41 enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NoEdit
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Change
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Change
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.CheckBox
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CheckBox
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.RadioButton
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.RadioButton
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Combo
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Combo
                Case Else

            End Select
        End Function

    End Class
End Namespace
