' Converts address abbreviation entries from the V50 model to V30 by two routes. CreateCollection,
' MoveCollection and ConvertItem pass through V31, running the V50-to-V31 converter and then the
' V31-to-V30 one. The Convert overloads skip V31 and fill a defaulted V30 object through
' CTransferByReflection, then set its edit flag from the source's.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.Common

Namespace V50toV30.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection _
                                            ) As CAbbrCollection
        Dim oTemp As CAbbrCollection
        ' The V31 collection is only an intermediate, and the V31-to-V30 step produces the
        ' collection that is returned.
        Dim data31 As v3.DataObjectV31.Device.Address.CAbbrCollection = v4.DataConvertV50.UnityToUnity.V50toV31.Address.CAbbr.CreateCollection(sourceList)
        oTemp = v4.DataConvertV50.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(data31)

        Return oTemp
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.Address.CAbbrCollection _
                                            , ByRef destList As CAbbrCollection _
                                            , ByVal intStartIndex As Integer) As Integer
        Dim intRes As Integer
        Dim data31 As v3.DataObjectV31.Device.Address.CAbbrCollection = v4.DataConvertV50.UnityToUnity.V50toV31.Address.CAbbr.CreateCollection(sourceList)
        intRes = v4.DataConvertV50.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(data31, destList, intStartIndex)

        Return intRes
    End Function

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim oRes As v3.DataObjectV30.Device.Address.CAbbr
        Dim data31 As v3.DataObjectV31.Device.Address.CAbbr = v4.DataConvertV50.UnityToUnity.V50toV31.Address.CAbbr.ConvertItem(source, Nothing)
        oRes = v4.DataConvertV50.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(data31, dest)

        Return oRes
    End Function

    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV50.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim tempList As New v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim item As v4.DataObjectV50.Device.Address.CAbbr
        ' Items are converted one at a time in source order, so an empty source yields an empty
        ' list.
        For Each item In sourceList
            tempList.Add(Convert(item))
        Next

        Return tempList
    End Function

    Public Shared Function Convert(ByVal source As v4.DataObjectV50.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim data30 As New v3.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the transfer, so members the transfer leaves untouched keep
        ' their default values.
        data30.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(data30))
        ' The edit flag is assigned after the transfer, so the value GetEditFlag derives from the
        ' source flag is the one that remains.
        data30.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return data30
    End Function
End Class
End Namespace
