' Converts V65 program key entries into V69 ones, one per source entry in order, by applying V69
' defaults, passing each object to CTransferByReflection.Transfer and then setting the mapped edit
' flag.
Option Strict Off
Option Explicit On

Namespace V65toV69.Address
	Public Class CProgramKey

		''' <summary>
		''' Convert the collection of programkey
		''' </summary>
		''' <param name="sourceList">sourceList</param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV65.Device.Address.CProgramKeyCollection) As DataObjectV69.Device.Address.CProgramKeyCollection
            Dim dest As New DataObjectV69.Device.Address.CProgramKeyCollection
            For Each src As DataObjectV65.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(src))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV65.Device.Address.CProgramKey) As DataObjectV69.Device.Address.CProgramKey
            Dim dest As New DataObjectV69.Device.Address.CProgramKey

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            ' The edit flag is set after the transfer, so the mapped value is the one kept.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
