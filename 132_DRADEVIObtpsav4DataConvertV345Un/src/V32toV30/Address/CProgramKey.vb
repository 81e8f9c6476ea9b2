' Converts program key entries, singly or as a list, from V32 to V30 objects by passing them
' through the V32toV31 converter and then the V31toV30 converter. The second step's result is
' returned, and nothing is kept between calls.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV30.Address

''' <summary>
''' プログラムキークラス
''' </summary>
Public Class CProgramKey

    ''' <summary>
    ''' アイテムを変換
    ''' </summary>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
        Dim destCList As DataObjectV30.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV31.Device.Address.CProgramKeyCollection

        ' The intermediate V31 list is whatever the V32toV31 step returns.
        destList = V32toV31.Address.CProgramKey.Convert(sourceList)
        destCList = V31toV30.Address.CProgramKey.Convert(destList)

        Return destCList
    End Function

    ''' <summary>
    ''' アイテムを変換
    ''' </summary>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
        Dim destList As DataObjectV31.Device.Address.CProgramKey = Nothing

        ' A single key takes the same route through V31 as the list.
        destList = V32toV31.Address.CProgramKey.Convert(source)
        Convert = V31toV30.Address.CProgramKey.Convert(destList)

    End Function

End Class
End Namespace
