' Translates edit-state flags from the 4.1 enum to the 4.2.2 enum by matching member names one to
' one.
Namespace V41toV422.Common

    Public Class CCommon

        ''' <summary>
        ''' Commonのコンバート機能(From Ver4.1.0.0 to Ver4.2.2)
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

            ' Each listed 4.1 member maps to the 4.2.2 member with the same name, so the mapping
            ' holds even if the numeric values differ between versions. A value not listed leaves
            ' the result unassigned, so the function returns the 4.2.2 enum's default value of
            ' zero.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    GetEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    GetEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    GetEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    GetEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    GetEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    GetEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class

End Namespace
