' Converts V55 program keys to V521, for one item or a whole list with nothing skipped, by
' defaulting a new object and copying matching properties with CTransferByReflection.
Imports System
Namespace V55toV521.Address

	Public Class CProgramKey

		''' <summary>
		''' プログラムキー変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV521.Device.Address.CProgramKeyCollection
			Dim destList As New DataObjectV521.Device.Address.CProgramKeyCollection()
			For Each source As DataObjectV55.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next
			Return destList
		End Function

	    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV521.Device.Address.CProgramKey
	        Dim obj As Object
	        Dim dest As New DataObjectV521.Device.Address.CProgramKey
	        dest.SetDefault(True)
	        obj = dest
	        CTransferByReflection.Transfer(source, obj)
	        ' Assigned after the transfer, so the flag mapped by CCommon.GetEditFlag overrides any
	        ' EditFlag value that Transfer copied.
	        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
	        Return dest
	    End Function

	End Class

End Namespace
