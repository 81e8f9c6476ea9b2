' Converts V4.0.1 group address-book data to V4.2 by passing each call on to the same-named class
' under DataConvertV42.UnityToUnity.V401toV42.Address. One overload takes a whole group collection
' and the other a single group entry. The class keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V401toV42.Address

    ''' <summary>アドレス帳 グループ 短縮 の データコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>V4.0.1からV4.2のコンバート(グループアドレス帳設定データコレクション)
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後データ(グループアドレス帳設定データコレクション)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) As DataObjectV42.Device.Address.CGroupAbbrCollection
            ' The collection goes to the delegate unchanged, and its V4.2 collection is returned
            ' as is.
            Return DataConvertV42.UnityToUnity.V401toV42.Address.CGroupAbbr.Convert(sourceList)

        End Function

        ''' <summary>V4.0.1からV4.2のコンバート(グループアドレス帳設定データ)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ(グループアドレス帳設定データ)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CGroupAbbr) As DataObjectV42.Device.Address.CGroupAbbr
            ' A single group entry is converted on its own, with no collection context.
            Return DataConvertV42.UnityToUnity.V401toV42.Address.CGroupAbbr.Convert(source)
        End Function

    End Class
End Namespace
