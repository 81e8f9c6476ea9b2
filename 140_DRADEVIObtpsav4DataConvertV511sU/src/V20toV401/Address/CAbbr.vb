' Converts v2.0 address abbreviation entries directly to the v4.01 data objects by delegating each
' call to the same-named CAbbr in DataConvertV401.UnityToUnity.V20toV401. Unlike the V20toV34
' converters, no intermediate versions appear here.
Namespace V20toV401.Address
    ''' <summary>
	''' Abbrオブジェクトに対してのコンバートを実行する
	''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Returns whatever the delegated CreateCollection builds from sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection

            Return DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.CreateCollection(sourceList)

        End Function

        Public Shared Function MoveCollection( _
                        ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection, _
                        ByVal intStartIndex As Integer) As Integer

            ' sourceList, destList and intStartIndex are passed on unchanged, and the delegated
            ' method's Integer result is returned as is.
            Return DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.MoveCollection( _
                                                          sourceList, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem( _
                            ByVal source As v2.DataObject.Device.Address.CAbbr, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr) _
                            As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr

            ' A single entry is likewise passed straight through together with the caller's dest.
            Return DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class

End Namespace
