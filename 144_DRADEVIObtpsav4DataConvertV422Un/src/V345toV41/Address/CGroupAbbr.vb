' Converts V345 group-address entries, singly or as a collection, to V41. Each call forwards to
' the same-named CGroupAbbr overload in the DataConvertV41 UnityToUnity V345toV41 namespace, and
' its result is returned.
Namespace V345toV41.Address
    ''' <summary>
    ''' グループ宛先を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' グループ宛先コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換したコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection

            ' The overload is chosen by argument type: a CGroupAbbrCollection comes here, while a
            ' single CGroupAbbr goes to the method below.
            Convert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CGroupAbbr.Convert(sourceList)

        End Function

        ''' <summary>
        ''' グループ宛先を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr

            ' No dest is taken, so the returned object is the whole output.
            Convert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CGroupAbbr.Convert(source)

        End Function

    End Class

End Namespace
