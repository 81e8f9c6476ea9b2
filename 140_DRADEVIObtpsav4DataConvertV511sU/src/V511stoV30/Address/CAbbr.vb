' Converts CAbbr address entries from V511s to V30 along two routes. CreateCollection,
' MoveCollection and ConvertItem go through V31, using the V511s-to-V31 converter and then the
' V31-to-V30 one. The two Convert overloads skip V31 and build V30 objects directly by
' reflection-based property transfer. The list overload calls the item overload once per element.
Imports CDataContextV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataContextV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports CDataContextV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports CCommonConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV30.Common
Imports CDataConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV31
Imports CDataV31toV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV30
Imports CDataContextV511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV30.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As CDataContextV511s.Device.Address.CAbbrCollection) As CDataContextV30.Device.Address.CAbbrCollection
          
            Dim V31_List As CDataContextV31.Device.Address.CAbbrCollection = CDataConvertV511s.Address.CAbbr.CreateCollection(sourceList)
            Dim V30_List As CDataContextV30.Device.Address.CAbbrCollection = CDataV31toV30.Address.CAbbr.CreateCollection(V31_List)
            Return V30_List
        End Function

        ''' <summary>
        ''' The source becomes a V31 list first. DestList and intStartIndex are handed unchanged to
        ''' the V31-to-V30 MoveCollection, and its integer is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal SourceList As CDataContextV511s.Device.Address.CAbbrCollection, ByRef DestList As CDataContextV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim V31_List As CDataContextV31.Device.Address.CAbbrCollection = CDataConvertV511s.Address.CAbbr.CreateCollection(SourceList)
            Dim returnInteger As Integer = CDataV31toV30.Address.CAbbr.MoveCollection(V31_List, DestList, intStartIndex)
            Return returnInteger

        End Function


        ''' <summary>
        ''' 短縮データを変換します(V511s=>V30).
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CDataContextV511s.Device.Address.CAbbr, ByRef dest As CDataContextV30.Device.Address.CAbbr) As CDataContextV30.Device.Address.CAbbr
            Dim V31_Source As CDataContextV31.Device.Address.CAbbr = CDataConvertV511s.Address.CAbbr.ConvertItem(source, Nothing)
            Dim V30_Dest As CDataContextV30.Device.Address.CAbbr = CDataV31toV30.Address.CAbbr.ConvertItem(V31_Source, dest)
            Return V30_Dest
        End Function

        ''' <summary>
        ''' Result order follows source order. An empty list gives an empty collection, and a
        ''' Nothing list throws when For Each starts.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As CDataContextV511s.Device.Address.CAbbrCollection) As CDataContextV30.Device.Address.CAbbrCollection
            Dim destList As New CDataContextV30.Device.Address.CAbbrCollection

            For Each V30_Source As CDataContextV511s.Device.Address.CAbbr In sourceList
                destList.Add(Convert(V30_Source))
            Next

            'データコピー
            Return destList
        End Function

        ''' <summary>
        ''' Order matters here. SetDefault(True) gives a default to properties the transfer does not
        ''' fill, and Transfer then copies matching values. EditFlag is set last so the value from
        ''' GetEditFlag replaces anything the transfer wrote there.
        ''' </summary>
        Public Shared Function Convert(ByVal source As CDataContextV511s.Device.Address.CAbbr) As CDataContextV30.Device.Address.CAbbr
            Dim dest As New CDataContextV30.Device.Address.CAbbr
            dest.SetDefault(True)        '初期化
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommonConvertV511s.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
