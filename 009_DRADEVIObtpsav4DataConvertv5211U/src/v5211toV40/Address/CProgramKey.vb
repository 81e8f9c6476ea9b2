' Converts program key entries from V5211 to V40 objects, either a whole list or one entry at a
' time. Each entry starts from a defaulted destination, is filled from its source through
' CTransferByReflection, and has its EditFlag translated through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace v5211toV40.Address
	Public Class CProgramKey

#Region "Convert(source As CProgramKeyCollection) As CProgramKeyCollection"
		''' <summary>
		''' This function creates the destination object list.
		''' </summary>
		''' <returns>Returns the created object list. </returns>
		''' <remarks>The destination object list. </remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection
			' The output keeps the source's order and count, so an empty source list gives an
			' empty collection.
			Dim destList As New DataObjectV40.Device.Address.CProgramKeyCollection

			For Each source As DataObjectV5211.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function
#End Region

#Region "Convert(source As CProgramKey) As CProgramKey"
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey
            Dim dest As DataObjectV40.Device.Address.CProgramKey = New DataObjectV40.Device.Address.CProgramKey()

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Assigned after the transfer, so the translated flag replaces whatever the transfer
            ' left there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
#End Region
    End Class
End Namespace
