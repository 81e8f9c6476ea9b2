' Passes CAbbr address data and its collections from V23 types to V30 types straight to the
' existing V23toV30 converter, in one stage and with no other conversion.
Namespace V23toV30.Address
Public Class CAbbr

    ''' <summary>短縮情報リストの作成処理</summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        ' There is a single stage here, unlike the V20toV69 classes, because the source is already
        ' V23 data.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>短縮情報リストの移し変え処理</summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The Integer result and the placement of items into destList from intStartIndex are
        ' decided entirely by the delegated MoveCollection.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>CAbbrのデータ変更</summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        ' dest is passed on by reference, so the delegate may replace the caller's object.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
    End Function
End Class
End Namespace
