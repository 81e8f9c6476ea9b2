' Converts V345 program-key address entries, singly or as a whole collection, to V41. Each call
' passes to the same-named CProgramKey overload in the DataConvertV41 UnityToUnity V345toV41
' namespace, and its result is returned as is.
Namespace V345toV41.Address
    ''' <summary>
    ''' プログラム宛先を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' プログラム宛先コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換したコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection

            ' A CProgramKeyCollection argument binds here. Passing one CProgramKey selects the
            ' single-entry overload below instead.
            Convert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CProgramKey.Convert(sourceList)

        End Function

        ''' <summary>
        ''' プログラム宛先を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey

            Convert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CProgramKey.Convert(source)

        End Function

    End Class

End Namespace
