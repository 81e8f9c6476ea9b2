' Converts program key data from the V31 model to the V30 model. Both Convert overloads, one for a
' collection and one for a single key, pass their argument to the v3 DataConvertV31 UnityToUnity
' converter. They return that converter's result unchanged.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Address
    Public Class CProgramKey

        ''' <summary>
        ''' CProgramKeyCollection生成処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>CProgramKeyCollectionの生成とデータの作成を行う</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV31.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection

            ' The collection is converted by the v3 converter.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)

        End Function


        ''' <summary>
        ''' CProgramKey移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV31.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey

            ' The single key is converted by the v3 converter.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)

        End Function

    End Class
End Namespace
