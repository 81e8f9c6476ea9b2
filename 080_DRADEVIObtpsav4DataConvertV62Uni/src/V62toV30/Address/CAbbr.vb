Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V62toV30.Address
''' <summary>
''' Convert V62 to V30 
''' </summary>
Public Class CAbbr

#Region "Public Methods"

    ''' <summary>
    ''' Create Collection CAbbrCollection
    ''' </summary>
    ''' <returns>CAbbrCollection(DataObjectV30 Unity)</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        ' There is no direct V62 to V30 mapping here. The data goes V62 to V31, then V31 to V30.
        Dim destTemp As DataObjectV31.Device.Address.CAbbrCollection = DataConvertV62.UnityToUnity.V62toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(destTemp)
    End Function

    ''' <summary>
    ''' Move Collection CAbbrCollection
    ''' </summary>
    ''' <returns>Result of moving into CAbbrCollection(DataObjectV30 Unity)</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection, _
                                         ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                                         ByVal intStartIndex As Integer) As Integer
        ' The full source is converted to a new V31 collection before the move. Only the V31 to
        ' V30 hop touches destList.
        Dim destTemp As DataObjectV31.Device.Address.CAbbrCollection = DataConvertV62.UnityToUnity.V62toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(destTemp, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert CAbbr from Unity version V62 to V30
    ''' </summary>
    ''' <param name="source">CAbbr (DataObjectV62 Unity)</param>
    ''' <param name="dest">CAbbr (DataObjectV30 Unity) destination</param>
    ''' <returns>CAbbr (DataObjectV30) destination copied</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        ' Only the V31 to V30 hop receives the caller's dest. The V62 to V31 hop is passed
        ' Nothing.
        Dim destTemp As DataObjectV31.Device.Address.CAbbr = DataConvertV62.UnityToUnity.V62toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(destTemp, dest)
    End Function

    ''' <summary>
    ''' Convert CAbbr Collection from V62 to V30
    ''' </summary>
    ''' <param name="sourceList">CAbbr Collection (V62)</param>
    ''' <returns>CAbbr Collection (V30)</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, this path copies each item directly by reflection, without the
        ' V31 hop. Items keep source order, and an empty source yields an empty collection.
        Dim returnTemp As New DataObjectV30.Device.Address.CAbbrCollection
        For Each sourceTemp As DataObjectV62.Device.Address.CAbbr In sourceList
            returnTemp.Add(Convert(sourceTemp))
        Next
        Return returnTemp
    End Function

    ''' <summary>
    ''' Convert abbr from V62 to V30
    ''' </summary>
    ''' <param name="source">CAbbr Address (V62)</param>
    ''' <returns>CAbbr Address (V30)</returns>
    Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Dim returnTemp As DataObjectV30.Device.Address.CAbbr = New DataObjectV30.Device.Address.CAbbr
        ' Defaults must be set before the transfer. Reversing the order would overwrite the copied
        ' values with defaults.
        returnTemp.SetDefault(True)
        Dim oReturnObj As Object
        oReturnObj = returnTemp

        CTransferByReflection.Transfer(source, oReturnObj)

        ' This is set after the transfer, so the mapped flag replaces whatever the reflection copy
        ' put into EditFlag.
        returnTemp.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        'Return
        Return returnTemp
    End Function

#End Region


End Class
End Namespace
