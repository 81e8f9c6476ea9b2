' Converts V2.3 address abbreviation data to V3.2 in two hops. Each method first runs the V23toV30
' converter to get V3.0 objects, then feeds them to the V30toV32 converter, whose result is
' returned.
Namespace V23toV32.Address
	Public Class CAbbr
		''' <summary>
		''' アドレスのアブリビエーション リストオブジェクトの作成
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As V3.DataObjectV32.Device.Address.CAbbrCollection

            Dim _AbbrColl As V3.DataObjectV32.Device.Address.CAbbrCollection
            ' The inner call must run first because the V30toV32 converter is given the V3.0
            ' collection type.
            _AbbrColl = V3.DataConvertV32.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection(V3.DataConvertV32.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))


            Return _AbbrColl
        End Function

		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As V3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			'V3.0⇒V3.2
			Dim _sourceV30 As V3.DataObjectV30.Device.Address.CAbbrCollection = V3.DataConvertV32.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
			' A complete V3.0 collection is built first. Only the second hop writes into destList,
			' starting at intStartIndex, and its return value is passed back as is.
			Dim result As Integer = V3.DataConvertV32.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection(_sourceV30, destList, intStartIndex)

			Return result
		End Function
		''' <summary>
		''' アドレスのアブリビエーションの変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As V3.DataObjectV32.Device.Address.CAbbr) As V3.DataObjectV32.Device.Address.CAbbr

            'V3.0⇒V3.2
            Dim _sourceV30 As bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Dim _destV30 As bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' Nothing is passed as the V3.0 destination, so the intermediate object is taken from
            ' the return value.
            _destV30 = v3.DataConvertV32.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, _sourceV30)
            ' The caller's dest is used only in this V3.0-to-V3.2 hop.
            Dim _destV32 As V3.DataObjectV32.Device.Address.CAbbr = v3.DataConvertV32.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem(_destV30, dest)

			Return _destV32
		End Function
	End Class
End Namespace
