' Converts address abbreviation entries from the V74 model to the V30 model in two different ways.
' CreateCollection, MoveCollection and ConvertItem take a two-step route, V74 to V31 and then V31
' to V30, through other converters. The two Convert overloads skip V31: they build each V30 entry
' directly by copying properties by reflection and then remapping the edit flag.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV31
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V31toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV30.Common

Namespace V74toV30.Address
	Public Class CAbbr
		
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
			' The whole list is converted to a new V31 collection first, then to a new V30
			' collection.
			Return V31toV30.Address.CAbbr.CreateCollection(V74toV31.Address.CAbbr.CreateCollection(sourceList))
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
			' Only the V31-to-V30 step writes into destList at intStartIndex; its Integer result
			' is returned as is.
			Return V31toV30.Address.CAbbr.MoveCollection(V74toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
			Dim dataSource As DataObjectV74.Device.Address.CAbbr = source
			Dim dataDest As DataObjectV31.Device.Address.CAbbr = Nothing
			' The V31 intermediate destination is Nothing, so the caller's dest is used only by
			' the V31-to-V30 step.
			Return V31toV30.Address.CAbbr.ConvertItem(V74toV31.Address.CAbbr.ConvertItem(dataSource, dataDest), dest)
		End Function
		
		Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
			Const CONST_METHOD_NAME As String = "Convert"
			Dim dataDest As New DataObjectV30.Device.Address.CAbbrCollection
			Dim ienumerator As System.Collections.IEnumerator = Nothing
			Dim sourceData As DataObjectV74.Device.Address.CAbbr
			Try
				' If sourceList is Nothing this call throws; ienumerator is then still Nothing,
				' and the TypeOf test in Finally is False, so Dispose is skipped.
				ienumerator = sourceList.GetEnumerator()
				While ienumerator.MoveNext()
					sourceData = CType(ienumerator.Current, DataObjectV74.Device.Address.CAbbr)
					' Each entry goes through the single-item Convert overload below and is
					' appended in source order, so an empty source gives an empty collection.
					dataDest.Add(Convert(sourceData))
				End While
			Finally
				If TypeOf ienumerator Is IDisposable Then
					TryCast(ienumerator, System.IDisposable).Dispose()
				End If
			End Try
			Return dataDest
		End Function
		
		Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
			Const CONST_METHOD_NAME As String = "Convert"
			Dim dataDest As New DataObjectV30.Device.Address.CAbbr
			' Defaults are set first so that any V30 property with no matching source property
			' keeps its default after the reflection copy.
			dataDest.SetDefault(True)
			Dim obj As Object = dataDest
			' The destination is passed as Object because Transfer copies properties generically
			' rather than through typed assignments.
			CTransferByReflection.Transfer(source, obj)
			' Runs after Transfer, so whatever Transfer copied into EditFlag is replaced by the
			' value CCommon.GetEditFlag maps from the V74 flag.
			dataDest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return dataDest
		End Function
	End Class
End Namespace
