' Converts V66 program key entries into V72 entries, one per source and in source order. Each
' result is reset with SetDefault(True), filled by CTransferByReflection, then given an EditFlag
' mapped by Common.CCommon.GetEditFlag. The order matters, because each step overwrites whatever
' the previous one set.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V66toV72.Address
Public Class CProgramKey
    '-------------------------------------------------------------------------
    '機能　：Convert関数（List）
    '引数　：sourceList: 変換前List(CurrentVersion)
    '戻り値：変換後List(NewVersion)
    '機能説明：List(v1_0)の内容をList(v2_0)の内容にコピーする
    '備考　：
    '-------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As V66.Address.CProgramKeyCollection) As V72.Address.CProgramKeyCollection
        Dim destList As New V72.Address.CProgramKeyCollection
        For Each source As V66.Address.CProgramKey In sourceList
            destList.Add(CProgramKey.Convert(source))
        Next
        Return destList
    End Function

    '-------------------------------------------------------------------------
    '機能　：Convert関数（Parameter）
    '引数　：source: 変換前Parameter(CurrentVersion)
    '戻り値：変換後Parameter(NewVersion)
    '機能説明：Parameter(v1_0)の内容をParameter(v2_0)の内容にコピーする
    '備考　：
    '-------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As V66.Address.CProgramKey) As V72.Address.CProgramKey
        Dim dest As New V72.Address.CProgramKey
        dest.SetDefault(True)
        ' Any member this reflection transfer does not set keeps the value that SetDefault gave
        ' it.
        CTransferByReflection.Transfer(source, CObj(dest))
        ' from 6.5 start
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        ' from 6.5 end

        Return dest
    End Function

End Class
End Namespace
