' Converts program key data, both whole collections and single items, from the Ver.5.4 model to
' the Ver.3.0 model. Each overload chains the Ver.5.4 to Ver.3.1 converter with the Ver.3.1 to
' Ver.3.0 converter. No destination object is taken, so the result comes back only through the
' return value.
Imports myEXT = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Namespace V54toV30.Address
Public Class CProgramKey

    ''' <summary>コレクションの変換を行う</summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As myEXT.CProgramKeyCollection) As psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
        Dim collectionV31 As New psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
        Dim collectionV30 As psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection


        ' The Ver.3.1 collection exists only to feed the second hop. What the caller receives is
        ' the Ver.3.0 collection built from it.
        collectionV31 = psa.v4.DataConvertV54.UnityToUnity.V54toV31.Address.CProgramKey.Convert(sourceList)
        collectionV30 = psa.v4.DataConvertV54.UnityToUnity.V31toV30.Address.CProgramKey.Convert(collectionV31)

        Return collectionV30
    End Function

    ''' <summary>アイテムの変換を行う</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As myEXT.CProgramKey) As psa.v3.DataObjectV30.Device.Address.CProgramKey
        Dim dataV31 As psa.v3.DataObjectV31.Device.Address.CProgramKey
        Dim dataV30 As psa.v3.DataObjectV30.Device.Address.CProgramKey

        ' This overload handles a single CProgramKey item, picked by argument type, using the same
        ' two hops as the collection overload above.
        dataV31 = psa.v4.DataConvertV54.UnityToUnity.V54toV31.Address.CProgramKey.Convert(source)
        dataV30 = psa.v4.DataConvertV54.UnityToUnity.V31toV30.Address.CProgramKey.Convert(dataV31)

        Return dataV30
    End Function

End Class
End Namespace
