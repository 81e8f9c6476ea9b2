' Maps a V65 edit-state flag to the V611 flag of the same name, so no edit state changes meaning
' during conversion.
Namespace V65toV611.Common

    Public Class CCommon

        ''' <summary>
        ''' 編集状態Flagを返す
        ''' </summary>
        ''' <param name="objEditFlag">データ編集状態</param>
        ''' <returns>データ編集状態</returns>
        ''' <remarks></remarks> 
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function


    End Class

End Namespace
