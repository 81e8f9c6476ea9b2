' Converts group abbreviated address entries, singly or as a list, from V32 to V30 objects by
' chaining the V32toV31 and V31toV30 CGroupAbbr converters. It returns what the second step
' produces and keeps no state.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV30.Address

''' <summary>
''' グループ省略宛先クラス
''' </summary>
Public Class CGroupAbbr

    ''' <summary>
    ''' リストを変換
    ''' </summary>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim destCList As DataObjectV30.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV31.Device.Address.CGroupAbbrCollection

        ' The intermediate V31 list is whatever the V32toV31 step returns.
        destList = V32toV31.Address.CGroupAbbr.Convert(sourceList)
        destCList = V31toV30.Address.CGroupAbbr.Convert(destList)

        Return destCList
    End Function

    ''' <summary>
    ''' 変換
    ''' </summary>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
        Dim destList As DataObjectV31.Device.Address.CGroupAbbr = Nothing

        ' The single-entry conversion takes the same route through V31 as the list.
        destList = V32toV31.Address.CGroupAbbr.Convert(source)
        Convert = V31toV30.Address.CGroupAbbr.Convert(destList)

    End Function

End Class

End Namespace
