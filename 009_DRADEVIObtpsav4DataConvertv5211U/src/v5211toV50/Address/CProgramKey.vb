' Converts program key entries from the v5211 data objects into their v50 form. The collection
' overload converts the source entries one by one and keeps their count and order. The item
' overload starts from a defaulted v50 object, fills it by reflection-based transfer from the
' source, and then sets the edit flag through the shared helper.
Namespace v5211toV50.Address
Public Class CProgramKey
#Region "Convert Collection"
    ''' <summary>
    ''' Convert Collection
    ''' </summary>
    ''' <param name="sourceList">Original value</param>
    ''' <returns>List </returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection
        Dim newValue As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection = _
            New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection
        For Each element As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKey In sourceList
            newValue.Add(Convert(element))
        Next

        Return newValue
    End Function
    ''' <summary>
    ''' Convert item
    ''' </summary>
    ''' <param name="source">Original value</param>
    ''' <returns>Item</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.CProgramKey) _
                               As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey

        Dim destObject As Object
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey
        dest.SetDefault(True)

        destObject = dest
        ' The destination is passed to Transfer through an Object variable. The edit flag is
        ' assigned only after this call, so the value mapped by the shared helper replaces
        ' whatever the transfer left in it.
        CTransferByReflection.Transfer(source, destObject)

        '2005.06.04 "EditFlag" is commonized.<--
        dest.EditFlag = DataConvertv5211.UnityToUnity.v5211toV50.Common.CCommon.GetEditFlag(source.EditFlag)
        '2005.06.04 "EditFlag" is commonized.-->

        Return dest
    End Function
#End Region
End Class
End Namespace
