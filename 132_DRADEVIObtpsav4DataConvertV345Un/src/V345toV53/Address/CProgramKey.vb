' Converts program-key entries from the V345 address model to the V53 model, either one collection
' or one entry at a time. The collection overload calls the item overload once per entry, in
' source order. The item overload defaults the new object, transfers values from the source
' through CTransferByReflection, and then sets the edit flag separately through
' CCommon.GetEditFlag.
Imports V345Address = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53.Common

Namespace V345toV53.Address
    Public Class CProgramKey

        ''' <summary>
        ''' Copy destination setting
        ''' </summary>
        ''' <param name="sourceList">Copy source</param>
        ''' <returns>Return copy destination</returns>
        Public Shared Function Convert(ByVal sourceList As V345Address.CProgramKeyCollection) As V53Address.CProgramKeyCollection
            Dim tmpCollection As V53Address.CProgramKeyCollection = New V53Address.CProgramKeyCollection()

            For Each item As V345Address.CProgramKey In sourceList
                tmpCollection.Add(Convert(item))
            Next

            Return tmpCollection
        End Function

        ''' <summary>
        ''' Values are copied for each item
        ''' </summary>
        ''' <param name="source">Copy source</param>
        ''' <returns>Copy destination</returns>
        Public Shared Function Convert(ByVal source As V345Address.CProgramKey) As V53Address.CProgramKey
            Dim dest As V53Address.CProgramKey = New V53Address.CProgramKey()
            ' Order matters: defaults go first, then the transfer overwrites what it moves, and
            ' EditFlag is set last, so the mapped V53 value is what remains.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
