' Converts V53 group entries, as a collection or one at a time, to V30 by passing them through
' V31. The V53toV31 converter runs first, and its result goes to the V31toV30 converter, whose
' return value is the result.
Imports DRADEVIO.bt.psa.Library
Imports DRADEVIO.bt.psa.v3
Namespace V53toV30.Address
''' <summary>
''' グループ設定コンバージョンクラス
''' </summary>
Public Class CGroupAbbr
#Region "Convert"
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) _
                            As DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim destV31 As DataObjectV31.Device.Address.CGroupAbbrCollection = New DataObjectV31.Device.Address.CGroupAbbrCollection
        destV31 = UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(sourceList)
        Return UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destV31)
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) _
                            As DataObjectV30.Device.Address.CGroupAbbr

        Dim destV31 As DataObjectV31.Device.Address.CGroupAbbr = Nothing
        ' The single-item path follows the same two hops as the collection path.
        destV31 = UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(source)
        Return UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destV31)
    End Function
#End Region
End Class
End Namespace
