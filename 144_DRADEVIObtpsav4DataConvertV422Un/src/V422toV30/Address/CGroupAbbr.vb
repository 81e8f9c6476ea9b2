' Converts abbreviated-address group lists and single groups from v422 to v30 through the v31
' model. Each Convert overload calls the matching v422-to-v31 converter and hands its result to
' the v31-to-v30 converter, mapping no fields itself.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V422toV30.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' V30 短縮グループリストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元短縮グループリスト(v422)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV422.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
        ' 短縮グループリスト
        Dim newInfoV31 As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection
        newInfoV31 = v4.DataConvertV422.UnityToUnity.V422toV31.Address.CGroupAbbr.Convert(sourceList)
        Return v4.DataConvertV422.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(newInfoV31)

    End Function
    ''' <summary>
    ''' V30 短縮グループを変換する
    ''' </summary>
    ''' <param name="source">変換元短縮グループ(v422)</param>
    ''' <returns>変換先短縮グループ(v30)</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV422.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr

        ' The v31 group only links the two steps. The v30 group returned is whatever the
        ' v31-to-v30 converter builds from it.
        Dim newInfoV31 As v3.DataObjectV31.Device.Address.CGroupAbbr
        newInfoV31 = v4.DataConvertV422.UnityToUnity.V422toV31.Address.CGroupAbbr.Convert(source)
        Return v4.DataConvertV422.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(newInfoV31)

    End Function

End Class
End Namespace
