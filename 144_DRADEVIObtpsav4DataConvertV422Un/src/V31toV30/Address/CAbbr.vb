' Converts address-book abbreviation entries from the v31 data model back to v30.
' CreateCollection, MoveCollection and ConvertItem forward to
' DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr. The two Convert overloads do their work
' locally. The list overload walks the source and calls the item overload once per entry. The item
' overload builds a fresh v30 object by a reflection copy, then maps the edit flag through
' CCommon.
Imports System
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30.Common

Namespace V31toV30.Address

	' Save from Ver V31 to V30
	Public Class CAbbr

		''' <summary>
		''' Create collection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
		End Function

		''' <summary>
		''' Move collection.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection _
                                            , ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection _
                                            , ByVal intStartIndex As Integer) As Integer
			Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

		''' <summary>
		''' Convert item Abbr.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr _
                                         , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert list.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            ' A new collection is always returned, so an empty source yields an empty list. A
            ' Nothing source makes the For Each below throw.
            Dim objAbbrList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            For Each objAbbr As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
                ' Entries are appended in source order, one converted item per source item; for
                ' example, three v31 entries give three v30 entries.
                objAbbrList.Add(Convert(objAbbr))
            Next

            Return objAbbrList

        End Function

		''' <summary>
		''' Convert item.
		''' </summary>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr()
			' This call runs before the copy, so any property that the reflection transfer writes
			' overrides the value SetDefault put there.
			dest.SetDefault(True)
            ' Transfer works on a separate Object variable, so dest keeps pointing at the instance
            ' created above no matter what Transfer does with to_dest.
            Dim to_dest As Object = dest
			CTransferByReflection.Transfer(source, to_dest)
			' The flag is set after the transfer, so the mapped v30 flag replaces whatever the
			' reflection copy left in EditFlag. The source and destination flag enums are separate
			' types, one per version.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

	End Class
End Namespace
