Imports DataV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports DataV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DataV401Common = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DataV50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V401toV50.Address
    ''' <summary>
    ''' Converts program keys from V4.01 to V5.00 with a reflection-based property copy.
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' Convert a collection from V4.01 to V5.00
        ''' </summary>
        ''' <param name="sourceList">List of V4.01 object</param>
        ''' <returns>The version 5 object</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As DataV401.CProgramKeyCollection) As DataV50.CProgramKeyCollection
            Dim destList As New DataV50.CProgramKeyCollection

            For Each item As DataV401.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next
            Return (destList)
        End Function

        ''' <summary>
        ''' Convert a item from V4.01 to V5.00
        ''' </summary>
        ''' <param name="source">V4.01 object</param>
        ''' <returns>The version 5 object</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function Convert(ByVal source As DataV401.CProgramKey) As DataV50.CProgramKey
            Dim dest As DataV50.CProgramKey = New DataV50.CProgramKey
            Dim objDestination As Object
            ' Defaults come first so that properties the transfer does not set keep a defined
            ' value. dest is returned, so only changes to the shared object count. EditFlag is set
            ' afterwards so that the converted flag overrides anything transferred.
            dest.SetDefault(True)
            objDestination = dest
            CTransferByReflection.Transfer(source, objDestination)
            'EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function
    End Class

End Namespace
