' Converts V512s program-key entries into V53 entries. The list overload converts each entry in
' order with no filtering, giving one result per source entry. The item overload fills a defaulted
' object by reflection and then sets the mapped edit flag.
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address
Imports DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common
Imports DRADEVIO.BT.PSA.V4.DataConvertV69.UnityToUnity.V512stoV53.Common

Namespace V512stoV53.Address

    ''' <summary>
    ''' v512s -> v53
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' 機能リストをV53用に変換します
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CProgramKeyCollection _
                                                 ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CProgramKeyCollection
            Dim dest As New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CProgramKeyCollection

            For Each orgItem As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(orgItem))
            Next

            Return dest

        End Function
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CProgramKey _
                   ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CProgramKey
            ' SetDefault comes before the reflection transfer so the transfer can write over the
            ' defaults. EditFlag is assigned after the transfer, so the value from
            ' CCommon.GetEditFlag is the one kept.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
