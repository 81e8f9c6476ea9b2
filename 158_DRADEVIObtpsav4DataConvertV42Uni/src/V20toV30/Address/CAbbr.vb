' Converts v2 Address CAbbr objects and collections to their v3.DataObjectV30 forms in two stages.
' The V20toV23 converter first produces v2.DataObjectV23 objects, and the V23toV30 converter in
' v4.DataConvertV42 then turns those into v3 objects. Each method returns whatever the second
' stage returns.
Namespace V20toV30.Address
	Public Class CAbbr

		Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

			Dim objList As v3.DataObjectV30.Device.Address.CAbbrCollection
			objList = v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
			Return objList
		End Function

		''' <summary>
		''' Only the source list is converted up front. destList and intStartIndex go unchanged to
		''' the second-stage MoveCollection, which may reassign destList because it is passed ByRef.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			Dim intResult As Integer
			Dim objSourceList As v2.DataObjectV23.Device.Address.CAbbrCollection = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
			intResult = v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(objSourceList, destList, intStartIndex)
			Return intResult

		End Function

		Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

			Dim objSource As v2.DataObject.Device.Address.CAbbr = source
			Dim objTarget As v3.DataObjectV30.Device.Address.CAbbr = Nothing
			Dim objTargetV23 As v2.DataObjectV23.Device.Address.CAbbr = Nothing
			Dim objTargetV23Result As v2.DataObjectV23.Device.Address.CAbbr = Nothing
			' objTargetV23 starts as Nothing, so the returned object, not that variable, is what
			' feeds the second stage.
			objTargetV23Result = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(objSource, objTargetV23)

			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(objTargetV23Result, dest)

			Return objTarget
		End Function
	End Class
End Namespace
