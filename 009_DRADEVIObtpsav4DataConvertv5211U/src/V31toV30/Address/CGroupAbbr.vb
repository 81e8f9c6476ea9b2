Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Address
''' <summary>
''' 概  要: GroupAbbrクラスのバージョン変換
'''
''' 履  歴: 2.0.0 2011.01.25 初版作成
'''
''' </summary>
''' <remarks></remarks>
Public Class CGroupAbbr

    ''' <summary>
    ''' CGroupAbbr.Convertメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV31.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
        ' Both overloads forward unchanged to the v3 group abbreviation converter, which holds all
        ' of the mapping.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)
    End Function

    ''' <summary>
    ''' CGroupAbbr.Convertメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV31.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)
    End Function

End Class
End Namespace
