' Converts V41 group abbreviated-dial entries to V401, either a whole collection or one entry.
' Both Convert overloads forward to DataConvertV41.UnityToUnity.V41toV401.Address.CGroupAbbr.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address

Namespace V41toV401.Address
Public Class CGroupAbbr
#Region "Public　Method"
    ''' <summary>
    ''' コレクション間を相互変換するメソッド
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換先</returns>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbrCollection

        ' Overload resolution picks this version when a CGroupAbbrCollection is passed, and the
        ' single-item version for a CGroupAbbr.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.Address.CGroupAbbr.Convert(sourceList)

    End Function

    ''' <summary>
    ''' アイテム間を相互変換するメソッド
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.Address.CGroupAbbr.Convert(source)

    End Function
#End Region
End Class
End Namespace
