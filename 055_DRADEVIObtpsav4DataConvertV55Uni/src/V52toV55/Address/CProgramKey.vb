' Converts V52 program key entries to V55 by applying V55 defaults, copying matching properties
' with CTransferByReflection, and then mapping the edit flag through CCommon.GetEditFlag so that
' it overrides what the transfer wrote.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV55.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.Common

Namespace V52toV55.Address
  Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CProgramKeyCollection) As DataObjectV55.Device.Address.CProgramKeyCollection
      Dim list As New DataObjectV55.Device.Address.CProgramKeyCollection
      For Each data As DataObjectV52.Device.Address.CProgramKey In sourceList
        list.Add(Convert(data))
      Next
      Return list
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CProgramKey) As DataObjectV55.Device.Address.CProgramKey
      Dim dest As New DataObjectV55.Device.Address.CProgramKey
      ' Defaults come first so the transferred values are not overwritten; properties the transfer
      ' leaves alone keep their defaults.
      dest.SetDefault(True)
      'プロパティリフレクション
      CTransferByReflection.Transfer(source, CType(dest, Object))
      dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function
  End Class
End Namespace
