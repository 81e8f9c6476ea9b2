' Converts V4.0 program key data to the V3.2 classes by forwarding every call to
' DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey and returning its result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Address
    ''' <summary>
    ''' プログラムキーリストのデータをV32クラスに変換します
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' プログラムキーリストのデータをV32クラスにコピー(変換）します
        ''' </summary>
        ''' <param name="sourceList">キーリスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As CProgramKeyCollection) As DataObjectV32.Device.Address.CProgramKeyCollection
            ' List overload; the whole collection is converted by the delegate.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(sourceList)
        End Function

        ''' <summary>
        ''' プログラムキーリストの１項目データをコピー（変換）します
        ''' </summary>
        ''' <param name="source">キーリスト１項目</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV40.Device.Address.CProgramKey) As DataObjectV32.Device.Address.CProgramKey

            ' Single-item overload, chosen by the argument's type because both methods share the
            ' name Convert.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(source)

        End Function

    End Class
End Namespace
