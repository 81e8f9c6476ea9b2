Imports DRADEVIO.bt.psa.v3

Namespace V40toV34.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection()

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey In sourceList
            ' Items go through the v3 converter's CProgramKey.Convert, not through this class's
            ' own single-item Convert below.
            destList.Add(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Address.CProgramKey.Convert(source))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey
        ' Defaults go in first so that properties the reflection copy leaves unset keep V34
        ' defaults. EditFlag is mapped afterwards so that it replaces whatever Transfer wrote.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
