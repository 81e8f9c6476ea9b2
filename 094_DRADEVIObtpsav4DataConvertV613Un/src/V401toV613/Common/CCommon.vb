Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Namespace V401toV613.Common
    Public Class CCommon

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>DataObjectV613.Device.Common.CEnumDefine.EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            ' Maps each V401 edit flag to the V613 member of the same name. A value outside these
            ' seven falls out of the Select, and the function then returns the V613 enum's zero
            ' value.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Added
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Added
                Case CEnumDefine.EEditFlag.DefaultValue
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.DefaultValue
                Case CEnumDefine.EEditFlag.Destroy
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Destroy
                Case CEnumDefine.EEditFlag.Duplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Duplicate
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.None
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Reserved
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Reserved
            End Select
        End Function
    End Class
End Namespace
