' Converts V53 address-book abbreviation entries to V30 in two ways. CreateCollection,
' MoveCollection and ConvertItem step down through V31 by chaining the V53toV31 and V31toV30
' converters. The Convert overloads instead build V30 objects directly, using
' CTransferByReflection followed by an explicit EditFlag mapping.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V31toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV31

Imports v530 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports v53A = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports v310 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports v30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports v30A = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V53toV30.Address

    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection) _
            As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim item31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = V31toV30.Address.CAbbr.CreateCollection(item31)
            Return item30
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' As in CreateCollection, the whole list is first converted to V31, and the V31toV30
            ' step then places it into destList from intStartIndex; its count is returned
            ' unchanged.
            Dim item31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
            Return V31toV30.Address.CAbbr.MoveCollection(item31, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _
                                           ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim item31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = V53toV31.Address.CAbbr.ConvertItem(source, Nothing)
            Return V31toV30.Address.CAbbr.ConvertItem(item31, dest)

        End Function

        Public Shared Function Convert(ByVal sourceList As v53A.CAbbrCollection) As v30A.CAbbrCollection
            Dim _destList As New v30A.CAbbrCollection()
            ' Items are converted one by one in source order, so an empty source gives an empty
            ' collection.
            For Each obj53 As v53A.CAbbr In sourceList
                _destList.Add(CType(Convert(obj53), v30A.CAbbr))
            Next
            Return _destList
        End Function

        Public Shared Function Convert(ByVal source As v53A.CAbbr) As v30A.CAbbr
            Dim _des As New v30A.CAbbr()
            ' Defaults are set before the transfer, so any members the transfer leaves alone keep
            ' their default values.
            _des.SetDefault(True)
            ' Transfer works on an Object; since _des is what gets returned, only changes made to
            ' the instance it refers to reach the result.
            Dim obj30 As Object = _des
            CTransferByReflection.Transfer(source, obj30)
            ' EditFlag is set after the transfer, so the value mapped by CCommon.GetEditFlag
            ' always overrides whatever the transfer wrote there.
            _des.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return _des
        End Function
    End Class
End Namespace
