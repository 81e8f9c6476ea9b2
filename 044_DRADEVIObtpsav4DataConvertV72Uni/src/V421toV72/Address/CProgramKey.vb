' Converts V421 program key entries to V72 ones. Each entry gets V72 defaults first, then a
' reflection-based property transfer from the source, and finally a mapped edit flag through
' CCommon.GetEditFlag. The collection overload applies this to every item in order and returns a
' new collection.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V421toV72.Common
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V421toV72.Address

    Public Class CProgramKey

        ''' <summary>
        ''' Convert CProgramKeyCollection to CProgramKeyCollection.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As V421.Device.Address.CProgramKeyCollection) As V72.Device.Address.CProgramKeyCollection
            Dim Dest As New V72.Device.Address.CProgramKeyCollection
            For Each source As V421.Device.Address.CProgramKey In sourceList
                Dest.Add(Convert(source))
            Next
            Return Dest
        End Function
        ''' <summary>
        ''' Convert CProgramKey to CProgramKey
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As V421.Device.Address.CProgramKey) As V72.Device.Address.CProgramKey
            Dim dest As New V72.Device.Address.CProgramKey()
            ' Defaults come before the transfer so properties it does not fill stay at their V72
            ' defaults. The edit flag is assigned last and replaces anything the transfer set.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
