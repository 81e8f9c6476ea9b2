' Maps the V74 edit-state enumeration onto the V322 one, member by member with matching names.
Namespace V74toV322.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグをV74用からV322用の編集フラグに変換します。
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>編集フラグ</returns>
        ''' <remarks>V74からV322の編集フラグ変換で、日付関連のValueは使用しないため</remarks>
        Public Shared Function GetEditFlag( _
            ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As _
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' This variable is never assigned. Only a value outside the seven listed cases reaches
            ' the final Return, which then yields the V322 enum's default zero value.
            Dim outEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' Each case returns at once and maps by member name, not by number, so the two enums
            ' need not share underlying values. For example, V74 Deleted always returns V322
            ' Deleted.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return outEditFlag
        End Function

    End Class
End Namespace
