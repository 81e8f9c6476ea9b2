' Converts address abbreviation entries from V5.3 to V3.0 in two separate ways. CreateCollection,
' MoveCollection and ConvertItem go through V3.1, using the V5.3-to-V3.1 and V3.1-to-V3.0
' converters. The two Convert overloads map V5.3 straight to V3.0, using a reflective member
' transfer plus an explicit edit-flag mapping.
Imports V30Addr = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V31Addr = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports V53Addr = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports Conv53to31 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V53toV31.Address
Imports Conv31to30 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V31toV30.Address

Namespace V53toV30.Address
    '=============================================================================
    ' Class    : Address.CAbbr
    ' Purpose  : Convert from Abbr V5_3 to Abbr V3_0
    '=============================================================================
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As V53Addr.CAbbrCollection) As V30Addr.CAbbrCollection
            Dim oTemp As V31Addr.CAbbrCollection = Conv53to31.CAbbr.CreateCollection(sourceList)
            Return Conv31to30.CAbbr.CreateCollection(oTemp)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V53Addr.CAbbrCollection, _
                                              ByRef destList As V30Addr.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim oTemp As V31Addr.CAbbrCollection = Conv53to31.CAbbr.CreateCollection(sourceList)
            Return Conv31to30.CAbbr.MoveCollection(oTemp, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V53Addr.CAbbr, ByRef dest As V30Addr.CAbbr) As V30Addr.CAbbr
            Dim oTemp As V31Addr.CAbbr
            Dim oDest31 As V31Addr.CAbbr = Nothing
            oTemp = Conv53to31.CAbbr.ConvertItem(source, oDest31)
            Return Conv31to30.CAbbr.ConvertItem(oTemp, dest)
        End Function

        ''' <summary>
        ''' Each source entry is converted by the single-item overload and added in enumeration
        ''' order. An empty list yields an empty collection, and a Nothing list makes the For Each
        ''' throw.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V53Addr.CAbbrCollection) As V30Addr.CAbbrCollection
            Dim oResult As New V30Addr.CAbbrCollection
            For Each oItem As V53Addr.CAbbr In sourceList
                oResult.Add(Convert(oItem))
            Next
            Return oResult
        End Function

        Public Shared Function Convert(ByVal source As V53Addr.CAbbr) As V30Addr.CAbbr
            Dim oObject As Object
            Dim oResult As New V30Addr.CAbbr
            ' Defaults are applied before the transfer so the transfer works on an initialised
            ' object, instead of having its values replaced by defaults afterward.
            oResult.SetDefault(True)
            oObject = oResult
            CTransferByReflection.Transfer(source, oObject)
            ' This is assigned after the transfer, so the value mapped by GetEditFlag replaces
            ' whatever the transfer left in EditFlag.
            oResult.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return oResult
        End Function
    End Class
End Namespace
