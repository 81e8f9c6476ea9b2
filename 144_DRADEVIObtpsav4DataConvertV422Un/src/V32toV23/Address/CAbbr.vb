' Converts ABBR (user-registered ten-key) address entries from V32 to V23 in two hops, V32toV30
' and then V30toV23, both from DataConvertV422. Unlike the V20 targets, no DataConvertV23 step is
' involved.
Imports DataObjectV32=DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV30=DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23=DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV422=DRADEVIO.bt.psa.v4.DataConvertV422
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V32toV23.Address
''' <summary>
''' ABBR (ユーザー登録テンキー)
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
        '１．V30の構造に変換する
        Dim v30list As DataObjectV30.Device.Address.CAbbrCollection = _
                        DataConvertV422.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList)
        '２．V23の構造に変換する
        Return DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v30list)
    End Function

    ''' <summary>
    ''' Converts the whole list to V30 first. destList and intStartIndex reach only the V30toV23
    ''' MoveCollection, whose Integer result is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
                                    ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                                    ByVal intStartIndex As Integer) As Integer

        Dim v30list As DataObjectV30.Device.Address.CAbbrCollection = _
             DataConvertV422.UnityToUnity.V32toV30.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v30list, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' The V30 intermediate is built with Nothing as its destination, so the caller's dest is
    ''' written only by the V30toV23 step. Because dest is ByRef, any object that step assigns to it
    ''' reaches the caller.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, _
                                     ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr

        Dim v30item As DataObjectV30.Device.Address.CAbbr = _
                DataConvertV422.UnityToUnity.V32toV30.Address.CAbbr.ConvertItem(source, Nothing)
        Return DataConvertV422.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(v30item, dest)

    End Function

End Class
End Namespace
