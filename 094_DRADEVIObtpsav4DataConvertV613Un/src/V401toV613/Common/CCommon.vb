' Maps an edit flag from the V401 enum to the V613 enum member of the same name.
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

            ' Each case matches by member name rather than numeric value, so the two enums may
            ' number their members differently. A value with no case leaves the function without a
            ' Return, so it yields the default value of the V613 enum type (numeric zero). Adding
            ' a flag to either enum therefore needs a matching case here.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
