' Converts V60 program-key entries into V69 entries in source order. Each one starts from V69
' defaults, is filled by a reflection copy of the source, and then gets its EditFlag translated by
' CCommon.GetEditFlag, which overrides whatever the copy wrote.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V60toV69.Common
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V60toV69.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As V60.Device.Address.CProgramKeyCollection) As V69.Device.Address.CProgramKeyCollection
        Dim destList As V69.Device.Address.CProgramKeyCollection = New V69.Device.Address.CProgramKeyCollection

        For Each data As V60.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(data))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As V60.Device.Address.CProgramKey) As V69.Device.Address.CProgramKey
        Dim dest As V69.Device.Address.CProgramKey = New V69.Device.Address.CProgramKey

        dest.SetDefault(True)

        ' V69 values the reflection copy does not write keep the defaults set just above.
        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
