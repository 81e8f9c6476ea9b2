' Converts abbreviated address entries from V23 to V53 in two hops. Each method first runs the
' V23-to-V30 CAbbr converter in v3.DataConvertV30, then feeds that V30 result into the V30-to-V53
' CAbbr converter in DataConvertV62. The V30 objects are only intermediates and are never
' returned. The order is fixed because the second stage accepts only V30 types.
Namespace V23toV53.Address
	Public Class CAbbr
		''' <summary>
		''' 全件を変換(リスト)
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
			' The inner call yields a complete V30 collection, and the outer call turns it into a
			' new V53 collection.
			Return DataConvertV62.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
		End Function
		''' <summary>全件を変換</summary>
		''' <param name="sourceList">変換元</param>
		''' <param name="destList">変換先</param>
		''' <param name="intStartIndex"></param>
		''' <remarks></remarks>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
		ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' Holds the V30 intermediate list that bridges the two converter stages.
			Dim wkList As v3.DataObjectV30.Device.Address.CAbbrCollection
			' The whole source list is converted to V30 before anything is moved, so intStartIndex
			' affects only the V53 side.
			wkList = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
			' destList and intStartIndex reach only this second stage. The returned Integer is
			' whatever that stage's MoveCollection reports.
			Return DataConvertV62.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(wkList, destList, intStartIndex)
		End Function
		''' <summary>項目を変換</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
			' Nothing is passed as the V30 destination, so the first hop has no caller object to
			' fill. Only its return value feeds the second hop, which gets the caller's dest.
			Return DataConvertV62.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
		End Function
	End Class
End Namespace
