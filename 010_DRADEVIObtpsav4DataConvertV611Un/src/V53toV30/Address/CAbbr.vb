' Converts V53 abbreviated-destination entries to V30 in two ways. CreateCollection,
' MoveCollection and ConvertItem go through a V31 intermediate: the V53toV31 converter runs first
' and the V31toV30 converter produces the result. The Convert overloads skip V31 and build V30
' objects directly by setting defaults, copying by reflection and recalculating the edit flag.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
''' <summary>
''' 短縮先設定用コンバートメソッド
''' </summary>
Public Class CAbbr
#Region "Convert"
    
#Region "CreateCollection"
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) _
        As DataObjectV30.Device.Address.CAbbrCollection
    
        Dim destV31 As DataObjectV31.Device.Address.CAbbrCollection = UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return V31toV30.Address.CAbbr.CreateCollection(destV31)

    End Function
#End Region

#Region "MoveCollection"
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) _
                                   As Integer
        ' As in CreateCollection, the whole V53 list is converted to V31 before the V31toV30 move
        ' applies intStartIndex.
        Dim objSourceListV31 As DataObjectV31.Device.Address.CAbbrCollection = UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return V31toV30.Address.CAbbr.MoveCollection(objSourceListV31, destList, intStartIndex)
    End Function
#End Region

#Region "ConvertItem"
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV30.Device.Address.CAbbr) _
                            As DataObjectV30.Device.Address.CAbbr
        Dim destV31 As DataObjectV31.Device.Address.CAbbr = Nothing
        destV31 = UnityToUnity.V53toV31.Address.CAbbr.ConvertItem(source, destV31)

        Return V31toV30.Address.CAbbr.ConvertItem(destV31, dest)
    End Function

    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) _
                        As DataObjectV30.Device.Address.CAbbrCollection
        Dim dest As DataObjectV30.Device.Address.CAbbrCollection = New DataObjectV30.Device.Address.CAbbrCollection
        ' Items are converted one by one in source order; an empty source list gives an empty
        ' collection.
        For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
            dest.Add(Convert(source))
        Next
        Return dest
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) _
                        As DataObjectV30.Device.Address.CAbbr
        Dim dest As DataObjectV30.Device.Address.CAbbr = New DataObjectV30.Device.Address.CAbbr()

        ' Defaults are set first so that values copied from source afterwards take precedence over
        ' them.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))

        ' EditFlag is set last, after the reflection copy, so the value mapped by GetEditFlag
        ' replaces whatever the copy left in it.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
#End Region

#End Region
End Class
End Namespace
