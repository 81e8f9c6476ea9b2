' Converts CProgramKey data, a collection or a single item, from v4.0 to v3.1. Both overloads
' forward to the same-named DataConvertV40 V40toV31 Address CProgramKey methods and return the
' result unchanged, with no state kept between calls.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40
Namespace V40toV31.Address
    Public Class CProgramKey

#Region "Methods"

#Region "オーバーロード"

        ''' <summary>
        ''' The result collection is built by the delegate, so the element order and the handling of
        ''' an empty source are whatever that method produces.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CProgramKeyCollection) As DataObjectV31.Device.Address.CProgramKeyCollection


            ' 出力先を作成
            Dim destList As DataObjectV31.Device.Address.CProgramKeyCollection = DataConvertV40.UnityToUnity.V40toV31.Address.CProgramKey.Convert(sourceList)

            ' 作成したコレクションを返す
            Return destList

        End Function

        Public Shared Overloads Function Convert(ByVal source As DataObjectV40.Device.Address.CProgramKey) As DataObjectV31.Device.Address.CProgramKey

            Dim dest As DataObjectV31.Device.Address.CProgramKey = DataConvertV40.UnityToUnity.V40toV31.Address.CProgramKey.Convert(source)

            ' 作成した出力先を返す
            Return dest

        End Function

#End Region

#End Region

    End Class
End Namespace
