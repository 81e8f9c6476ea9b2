' Converts group abbreviated-dial data from V4.1 to V3.4 objects by passing each call unchanged to
' DataConvertV41.UnityToUnity.V41toV34.Address.CGroupAbbr.Convert and returning its result.
Namespace V41toV34.Address

    ''' <summary>
    ''' グループ短縮情報をConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' CGroupAbbrCollection変換
        ''' </summary>
        ''' <param name="sourceList">変換対象インスタンス</param>
        ''' <returns>変換されたCGroupAbbrCollectionクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV34.Device.Address.CGroupAbbrCollection

            ' Collection overload; any Nothing result comes from the delegate.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' CGroupAbbr変換
        ''' </summary>
        ''' <param name="source">変換対象インスタンス</param>
        ''' <returns>変換されたCGroupAbbrクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As DataObjectV34.Device.Address.CGroupAbbr

            ' Single-item overload, chosen at compile time by the argument's static type.
            Return DataConvertV41.UnityToUnity.V41toV34.Address.CGroupAbbr.Convert(source)
        End Function

    End Class

End Namespace
