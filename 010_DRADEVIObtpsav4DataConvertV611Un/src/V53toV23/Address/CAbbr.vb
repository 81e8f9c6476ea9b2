' Converts V53 address abbreviation entries to V23 in two steps. The V4 converter takes them to
' V30, and the V3 converter takes that result to V23. No state is kept; every call runs the two
' stages in that order.
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V53toV23.Address
    Public Class CAbbr

        Public Shared Function CreateCollection( _
                                ByVal sourceList As DataObjectV53.Device. _
                                                    Address.CAbbrCollection) _
                            As V2.DataObjectV23.Device.Address.CAbbrCollection
            Return V3.DataConvertV30. _
                    UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                        V4.DataConvertV611.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The whole source list is made into a V30 collection first. Only the V30toV23
        ''' MoveCollection touches destList, starting at intStartIndex, and its Integer result is
        ''' passed back.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                  ByVal sourceList As DataObjectV53.Device. _
                                                       Address.CAbbrCollection _
                                 ,ByRef destList As v2.DataObjectV23.Device. _
                                                          Address.CAbbrCollection _
                                 , ByVal intStartIndex As Integer) _
                             As Integer
            Return V3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr. _
                        MoveCollection( _
                            V4.DataConvertV611.UnityToUnity.V53toV30.Address.CAbbr. _
                                CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV53.Device.Address.CAbbr, _
                        ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) _
                    As V2.DataObjectV23.Device.Address.CAbbr
            Dim objSrc As DataObjectV53.Device.Address.CAbbr = source
            ' The first stage gets Nothing as its destination, so the caller's dest is used only
            ' by the V30toV23 stage.
            Return V3.DataConvertV30.UnityToUnity.V30toV23.Address. _
                    CAbbr.ConvertItem( _
                        V4.DataConvertV611.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(objSrc, Nothing), dest)
        End Function

    End Class
End Namespace
