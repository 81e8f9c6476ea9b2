' Maps a V401 edit flag to the V54 edit flag of the same name. Because the mapping goes member by
' member, it does not depend on the two enums sharing numeric values.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V401toV54.Common
    Public Class CCommon

        ''' <summary>
        ''' EnumEditFlagを取得する
        ''' </summary>
        ''' <param name="objEditFlag">変換元のEnumEditFlag</param>
        ''' <returns>変換後のEnumEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V401.Device.Common.CEnumDefine.EEditFlag) As V54.Device.Common.CEnumDefine.EEditFlag
            ' There are seven named cases. Any other value matches no Case, and the function ends
            ' without Return, which yields the V54 enum's default value of zero.
            Select Case objEditFlag
                Case V401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V54.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class

End Namespace
