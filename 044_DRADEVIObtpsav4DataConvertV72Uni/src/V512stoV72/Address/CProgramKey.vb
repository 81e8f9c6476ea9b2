' Converts program key entries from 5.12S to 7.2 objects, one per source entry in order, by
' setting defaults, copying properties by reflection and then mapping the edit flag.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V512stoV72.Common

Namespace V512stoV72.Address

    Public Class CProgramKey

        Public Shared Function Convert(sourceList As DataObjectV512s.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection
            Dim retList As New DataObjectV72.Device.Address.CProgramKeyCollection
            For Each aSource As DataObjectV512s.Device.Address.CProgramKey In sourceList
                retList.Add(Convert(aSource))
            Next
            Return retList
        End Function

        Public Shared Function Convert(source As DataObjectV512s.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey
            Dim dest As New DataObjectV72.Device.Address.CProgramKey
            dest.SetDefault(True)
            ' Reflection runs after SetDefault, so properties it does not copy keep their
            ' defaults, and EditFlag is set afterwards so the mapped value is the one kept.
            CTransferByReflection.Transfer(source, CType(dest, Object))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

End Namespace
