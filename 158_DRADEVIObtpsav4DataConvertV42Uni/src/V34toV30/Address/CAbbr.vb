' Converts address-book abbreviation entries from V34 to V30. CreateCollection, MoveCollection and
' ConvertItem go through the V31 model, using V34toV31 and then V31toV30. The two Convert
' overloads map directly instead, and the collection overload converts each entry with the
' single-entry one. Version30 and Version31 alias the same v3 namespace, so both data models are
' reached through it.
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Version30 = DRADEVIO.bt.psa.v3
Imports Version31 = DRADEVIO.bt.psa.v3

Namespace V34toV30.Address
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection _
                         ) As Version30.DataObjectV30.Device.Address.CAbbrCollection

        '変換 3.4 -> 3.1
        Dim IList31 As Version31.DataObjectV31.Device.Address.CAbbrCollection
        IList31 = V34toV31.Address.CAbbr.CreateCollection(sourceList)

        '変換 3.1 -> 3.0
        CreateCollection = V31toV30.Address.CAbbr.CreateCollection(IList31)
    End Function

    ''' <summary>
    ''' The whole source is converted to V31 first. The second step then places entries into
    ''' destList from intStartIndex, and its Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, _
                            ByRef destList As Version30.DataObjectV30.Device.Address.CAbbrCollection, _
                            ByVal intStartIndex As Integer) As Integer

        Dim IList31 As Version31.DataObjectV31.Device.Address.CAbbrCollection
        IList31 = V34toV31.Address.CAbbr.CreateCollection(sourceList)
        MoveCollection = V31toV30.Address.CAbbr.MoveCollection(IList31, destList, intStartIndex)

    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, _
                        ByRef dest As Version30.DataObjectV30.Device.Address.CAbbr _
                         ) As Version30.DataObjectV30.Device.Address.CAbbr

        'Version3.4 -> Version3.1
        Dim v31 As Version31.DataObjectV31.Device.Address.CAbbr
        v31 = V34toV31.Address.CAbbr.ConvertItem(source, Nothing)

        'Version3.1 -> Version3.0
        ConvertItem = V31toV30.Address.CAbbr.ConvertItem(v31, dest)

    End Function
    Public Shared Function Convert(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) As Version30.DataObjectV30.Device.Address.CAbbrCollection

        ' An empty source gives an empty but non-null collection, with entries in source
        ' enumeration order.
        Dim destList As New Version30.DataObjectV30.Device.Address.CAbbrCollection
        Dim source As DataObjectV34.Device.Address.CAbbr
        For Each source In sourceList
            destList.Add(Convert(source))
        Next 'source
        Convert = destList
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV34.Device.Address.CAbbr) As Version30.DataObjectV30.Device.Address.CAbbr

        Dim dest As Version30.DataObjectV30.Device.Address.CAbbr = New Version30.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the reflection copy, so members with no V34 counterpart keep
        ' default values while matching members are overwritten. EditFlag is then mapped through
        ' GetEditFlag last, replacing whatever the copy wrote there.
        dest.SetDefault(True)

        '同じメンバをコピー
        CTransferByReflection.Transfer(source, CObj(dest))

        'version3.4 -> version3.0
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Convert = dest

    End Function
End Class
End Namespace
