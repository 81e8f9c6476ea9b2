' Converts address abbreviation data from the V23 object model to V322 by chaining two existing
' converters. Each method first lifts the V23 input to the V40 model with the V23toV40 converter,
' then hands that intermediate to the matching V40toV322 converter. No state is kept between
' calls, and each V40 intermediate exists only while its call runs.
Namespace V23toV322.Address
	Public Class CAbbr

#Region "Create Collection"
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection

            ' The inner call builds a V40 collection that is passed straight into the outer call,
            ' and the V322 collection returned by the outer call is the result.
            Dim list As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection( _
                     DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList))

            Return list
        End Function
#End Region

#Region "Move Collection"
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the source side goes through V40 here. destList and intStartIndex are passed to
            ' the second stage unchanged, and its Integer result is returned as is.
            Dim outlist As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList)

            Dim iRet As Integer = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(outlist, destList, intStartIndex)

            Return iRet
		End Function
#End Region

#Region "Chenge Item"
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) _
		As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
			' The first stage gets Nothing as its destination, so it supplies the V40 item itself.
			' The caller's dest is given only to the second stage.
			rsust =	DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem( _
           DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(source, Nothing), dest)

			Return rsust

		End Function
#End Region

	End Class
End Namespace
