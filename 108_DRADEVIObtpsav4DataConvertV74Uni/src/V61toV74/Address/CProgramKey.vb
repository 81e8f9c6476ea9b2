' Builds V74 program-key records from V61 ones. The collection overload calls the item overload
' for each entry in order and collects the results. The item overload defaults a new V74 object,
' copies the source's members into it by reflection, and then sets the edit flag through the
' shared mapping.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V61toV74.Common

Namespace V61toV74.Address
    Public Class CProgramKey
#Region "Public Method"
        ''' <summary>
        ''' Convert Program Key Collection to 6.9.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim dest As New DataObjectV74.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV61.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(source))
            Next
            Return dest
        End Function
        ''' <summary>
        ''' Convert Program Key to 6.9.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
            Dim dest As New DataObjectV74.Device.Address.CProgramKey()
            dest.SetDefault(True)

            Dim tmp As Object = dest
            CTransferByReflection.Transfer(source, tmp)
            ' EditFlag is assigned after the reflection transfer, so the mapped value is the one
            ' the result ends up with.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region


    End Class
End Namespace
