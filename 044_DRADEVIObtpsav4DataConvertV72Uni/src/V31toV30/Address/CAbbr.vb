' Maps V31 abbreviated address entries to V30. CreateCollection, MoveCollection and ConvertItem
' forward to the v3 V31toV30 CAbbr converter. Both Convert overloads build V30 entries here
' instead, with the list overload calling the single-item one for each source entry.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V31toV30.Common

Namespace V31toV30.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(sourceList As V3.DataObjectV31.Device.Address.CAbbrCollection) As V3.DataObjectV30.Device.Address.CAbbrCollection

            Return V3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function

        Public Shared Function MoveCollection(sourceList As V3.DataObjectV31.Device.Address.CAbbrCollection, _
                                              ByRef destList As V3.DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer


            Return V3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As V3.DataObjectV31.Device.Address.CAbbr, _
                                           ByRef dest As V3.DataObjectV30.Device.Address.CAbbr) As V3.DataObjectV30.Device.Address.CAbbr

            Return V3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Returns a new list in source order; an empty source gives an empty list.
        ''' </summary>
        Public Overloads Shared Function Convert(sourceList As V3.DataObjectV31.Device.Address.CAbbrCollection) As V3.DataObjectV30.Device.Address.CAbbrCollection

            Dim destinationList As New V3.DataObjectV30.Device.Address.CAbbrCollection
            For Each item As V3.DataObjectV31.Device.Address.CAbbr In sourceList
                destinationList.Add(CAbbr.Convert(item))
            Next
            Return destinationList

        End Function

        Public Overloads Shared Function Convert(source As V3.DataObjectV31.Device.Address.CAbbr) As V3.DataObjectV30.Device.Address.CAbbr

            Dim dest As New V3.DataObjectV30.Device.Address.CAbbr()
            ' Defaults are applied before the transfer, so any field the transfer leaves unset
            ' keeps its default value.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            'set editing flag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
