Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V54toV66.Common
    '------------------------------------------------------------------------------
    ' クラス名     ：Device/Common/CCommon
    '------------------------------------------------------------------------------
    Public Class CCommon

        ''' <summary>
        ''' Maps each V54 edit flag to the V66 member of the same name. A value outside the listed
        ''' cases leaves the Select without a Return, so the function returns the zero value of the
        ''' V66 enum rather than throwing.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.[New]
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.[New]
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.New_のコピー
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.New_のコピー
            End Select
        End Function
    End Class

End Namespace
