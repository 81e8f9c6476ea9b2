' Converts v2 address abbreviation data to the V54 model through three stage converters in turn:
' V20toV23, V23toV30 and V30toV54. Each stage takes the previous stage's output. The intermediate
' stages get no destination, and only the final V30toV54 stage sees the caller's destination,
' start index or item.
Namespace V20toV54.Address
    Public Class CAbbr
        ''' <summary>
        ''' No destination at any stage; the result is the collection the V30toV54 stage creates
        ''' from the V30 one.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV54.Device.Address.CAbbrCollection
            Return v4.DataConvertV54.UnityToUnity.V30toV54.Address.CAbbr.CreateCollection( _
                  v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection( _
                                       sourceList _
                                      ) _
                                    ) _
                    )
        End Function

        ''' <summary>
        ''' Two CreateCollection calls build a V30 collection first. The final stage's
        ''' MoveCollection receives it with destList and intStartIndex, and its Int32 result is
        ''' returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As v4.DataObjectV54.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As System.Int32) As Int32
            Return v4.DataConvertV54.UnityToUnity.V30toV54.Address.CAbbr.MoveCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection( _
                                       sourceList _
                                      ) _
                                    ), _
                                      destList, _
                                      intStartIndex _
                    )
        End Function

        ''' <summary>
        ''' The intermediate stages are given Nothing as destination; dest reaches only the V30toV54
        ''' converter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As v4.DataObjectV54.Device.Address.CAbbr) As v4.DataObjectV54.Device.Address.CAbbr
            Return v4.DataConvertV54.UnityToUnity.V30toV54.Address.CAbbr.ConvertItem( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem( _
                                       source, Nothing _
                                    ), Nothing _
                                   ), _
                                   dest _
                    )
        End Function
    End Class
End Namespace
