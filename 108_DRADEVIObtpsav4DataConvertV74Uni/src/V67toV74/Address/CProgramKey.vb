' Converts V67 program key entries to V74, either singly or as a collection built in source order
' by calling the single-entry form for each entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address

Namespace V67toV74.Address
    Public Class CProgramKey

#Region "Method - Convert List -"

        Public Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CProgramKeyCollection) As CProgramKeyCollection

            Dim destList As New CProgramKeyCollection

            For Each source As DataObjectV67.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

#End Region

#Region "Method - Convert Item -"

        Public Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey

            Dim dest As New DataObjectV74.Device.Address.CProgramKey

            dest.SetDefault(True)
            ' SetDefault runs before the transfer, so members the transfer does not write keep
            ' their defaults. EditFlag is set after it, so the mapped flag is what the result
            ' holds.
            CTransferByReflection.Transfer(source, CType(dest, Object))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
