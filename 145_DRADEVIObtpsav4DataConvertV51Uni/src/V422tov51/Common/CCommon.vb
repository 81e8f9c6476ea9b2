' Maps a V422 edit flag to the V51 edit flag of the same name, with one Case per value. It is a
' plain lookup that reads only its argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V422tov51.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

        '未使用[0]、ハードのみ[1]、クラウドのみ[2]、クラウドで上書き[3]、PC編集済み[4]、ハードのみ(論理削除)[5]、完全削除[6]


        Select Case objEditFlag
            ' Seven values are mapped. Any other input matches no Case, so the function ends
            ' without a Return and yields the default zero value of the V51 enum.
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function


End Class
End Namespace
