' Converts program key entries from V612 to V40 data objects, either singly or as a collection
' kept in source order with no filtering. Each entry is a defaulted V40 object filled by
' CTransferByReflection.Transfer. EditFlag is then overwritten with the value mapped by
' Common.CCommon.GetEditFlag.
Namespace V612toV40.Address
    Public Class CProgramKey
        ''' <summary>
        ''' Convert CProgramKeyCollection(V612) to CProgramKeyCollection(V40) 
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection

            Dim outputList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection

            For Each itemX As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey In sourceList

                outputList.Add(Convert(itemX))

            Next

            Return outputList

        End Function

        ''' <summary>
        ''' Convert CProgramKey(V612) to CProgramKey(V40)
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey
            Dim output As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey
            output.SetDefault(True)

            ' The transfer runs after SetDefault(True), so members it does not write keep their
            ' defaults. EditFlag is set afterwards so the mapped value is the one that remains.
            CTransferByReflection.Transfer(source, CObj(output))
            output.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return output
        End Function
    End Class
End Namespace
