' Brings v2.0 CAbbr entries and collections up to the v4.0 data model by running them through
' three existing converters in order: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v4.0. Each stage's
' result is the next stage's input, and only the final stage receives the caller's destination.
Namespace V20toV40.Address

    Public Class CAbbr
        ''' <summary>
        ''' Returns the collection built by the v3.0 to v4.0 stage; the v2.3 and v3.0 collections
        ''' exist only as inputs to the next stage.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection

            Dim tmpV23 As v2.DataObjectV23.Device.Address.CAbbrCollection = _
                    v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Dim tmpV30 As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(tmpV23)
            Dim ret As v4.DataObjectV40.Device.Address.CAbbrCollection = v4.DataConvertV345.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(tmpV30)
            Return ret
        End Function

        ''' <summary>
        ''' Only the last stage differs from CreateCollection: the v3.0 collection is moved into
        ''' destList from intStartIndex, and that stage's Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

            Dim tmpV23 As v2.DataObjectV23.Device.Address.CAbbrCollection = _
                v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Dim tmpV30 As v3.DataObjectV30.Device.Address.CAbbrCollection = v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(tmpV23)
            Dim ret As Integer = v4.DataConvertV345.UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(tmpV30, destList, intStartIndex)
            Return ret
        End Function

        ''' <summary>
        ''' The two intermediate stages are handed Nothing as destination, so dest is passed only to
        ''' the final stage; tmpV22 holds a v3.0 object despite its name.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            Dim tmpV20 As v2.DataObject.Device.Address.CAbbr = source
            Dim tmpV40 As v4.DataObjectV40.Device.Address.CAbbr
            Dim tmpV30 As v3.DataObjectV30.Device.Address.CAbbr
            Dim tmpV23 As v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim tmpV2toV23 As v2.DataObjectV23.Device.Address.CAbbr = v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(tmpV20, tmpV23)
            Dim tmpV22 As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            tmpV30 = v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(tmpV2toV23, tmpV22)
            tmpV40 = v4.DataConvertV345.UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(tmpV30, dest)
            Return tmpV40
        End Function

    End Class
End Namespace
