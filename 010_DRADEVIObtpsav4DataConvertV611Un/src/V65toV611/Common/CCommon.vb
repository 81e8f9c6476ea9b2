Namespace V65toV611.Common

    ''' <summary>
    ''' Shared helpers for mapping V65 values to V611.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集状態Flagを返す
        ''' </summary>
        ''' <param name="objEditFlag">データ編集状態</param>
        ''' <returns>データ編集状態</returns>
        ''' <remarks></remarks> 
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            ' Each V65 edit flag maps to the V611 member with the same name. A value outside these
            ' seven cases reaches End Function and returns the V611 enum's zero value. A member
            ' added to either enum needs its own Case here.
            Select Case objEditFlag
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Add

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.DataRead

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.DataRead
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Delete

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.DeleteAdd

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.DeleteAdd
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Duplicate

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Duplicate
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Edit

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Normal

                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Normal
            End Select
        End Function


    End Class

End Namespace
