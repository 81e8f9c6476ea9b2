' Maps the V401 edit-state enumeration onto the V66 one by member name rather than by numeric
' value, so a record's edit state carries over even if the two enums number their members
' differently.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Namespace V401toV66.Common
    ''' <summary>
    ''' 共通データの変換を行うクラス
    ''' </summary>
    Public Class CCommon

#Region "Method"
        ''' <summary>
        ''' Enum EEditFlagの変換を行う共通メソッド
        ''' </summary>
        ''' <param name="objEditFlag">変換元EEditFlag</param>
        ''' <returns>変換先EEditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            ' Seven members are mapped one to one; a value matching none of the cases falls out of
            ' the Select, and the function returns the default value of EEditFlag.
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select
        End Function

#End Region

    End Class

End Namespace
