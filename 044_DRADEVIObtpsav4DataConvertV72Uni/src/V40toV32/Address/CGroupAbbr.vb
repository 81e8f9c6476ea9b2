' Converts V4.0 group member registration data to the V3.2 classes by forwarding each call to
' DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr. No logic of its own is added.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Address
    ''' <summary>
    ''' グループメンバー登録リストのデータをV32クラスに変換します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' グループメンバー登録リストのデータをV32クラスにコピー(変換）します
        ''' </summary>
        ''' <param name="sourceList">グループメンバー登録リスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As CGroupAbbrCollection) As DataObjectV32.Device.Address.CGroupAbbrCollection
            ' List overload; the returned V3.2 collection is whatever the delegate builds.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' グループメンバー登録リストの１項目データをコピー（変換）します
        ''' </summary>
        ''' <param name="source">グループメンバー登録リスト１項目</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV40.Device.Address.CGroupAbbr) As DataObjectV32.Device.Address.CGroupAbbr
            ' Single-item overload, chosen by the argument's type because both methods share the
            ' name Convert.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source)
        End Function
    End Class
End Namespace
