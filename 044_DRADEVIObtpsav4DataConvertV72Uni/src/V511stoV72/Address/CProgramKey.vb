' Converts V511s program key entries to V72 entries. Each one gets a new V72 object with defaults
' applied, CTransferByReflection copies the matching properties onto it, and the edit flag is then
' set through CCommon.GetEditFlag. The list overload does this for every entry in order.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Common

Namespace V511stoV72.Address
  Public Class CProgramKey


    Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CProgramKeyCollection
      Dim destList As New DataObjectV72.Device.Address.CProgramKeyCollection

      For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey In sourceList
        destList.Add(Convert(item))
      Next

      Return destList
    End Function

    Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CProgramKey
      Dim dest As New DataObjectV72.Device.Address.CProgramKey
      Dim objAs As Object

      ' Defaults are applied first, so properties the transfer leaves untouched still hold their
      ' default values.
      dest.SetDefault(True)
      objAs = dest
      CTransferByReflection.Transfer(source, objAs)

      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function

  End Class
End Namespace
