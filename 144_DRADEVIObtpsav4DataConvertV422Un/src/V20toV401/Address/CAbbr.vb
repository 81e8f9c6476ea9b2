' Converts address abbreviation entries and their collections from v2 straight to the v401 model.
' It delegates in a single step to the V20toV401 CAbbr converter in the DataConvertV401 library,
' with no intermediate versions, so arguments and results pass through unchanged.
Namespace V20toV401.Address
    Public Class CAbbr

#Region "Concrete Function"

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection

            destList = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.CreateCollection(sourceList)

            Return destList
        End Function

        ''' <summary>
        ''' destList and intStartIndex go to the library MoveCollection as given, and its Integer
        ''' result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
                                                                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection _
                                                                            , ByVal intStartIndex As Integer) As Integer

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' The caller's dest is handed on as the destination, and the library's converted object is
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.ConvertItem(source, dest)
        End Function
#End Region

    End Class
End Namespace
