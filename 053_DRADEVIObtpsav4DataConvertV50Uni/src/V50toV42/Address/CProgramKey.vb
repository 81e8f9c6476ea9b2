' Converts V50 program-key entries to V42 singly or per collection, keeping source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V50toV42.Address
Public Class CProgramKey


#Region "Convert"
    '項目が追加されていないため対象なし

    Public Shared Function Convert( _
          ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection) _
          As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection
        Dim list As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey In sourceList
            list.Add(Convert(source))
        Next

        Return list

    End Function
    Public Shared Function Convert( _
           ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey) _
           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey
        Dim Dest1 As Object = dest
        ' Defaults fill anything the reflection transfer leaves untouched, and the edit flag is
        ' mapped after the transfer so the V42 value wins.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, Dest1)
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function
#End Region


End Class
End Namespace
