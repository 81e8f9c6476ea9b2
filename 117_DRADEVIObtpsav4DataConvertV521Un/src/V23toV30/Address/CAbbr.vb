' Exposes the V23 to V30 abbreviation converters under this assembly's V23toV30.Address namespace.
' Each method forwards its arguments unchanged to the same-named method of the v3 library's
' V23toV30.Address.CAbbr and returns that method's result as is.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.Address
#Region " CAbbr "

    ''' <summary>
    ''' CAbbrクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' 指定されたCAbbrCollectionオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection _
                            (ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection _
                             ) As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' No copying or checking happens here, so an empty or null sourceList is handled
            ' entirely by the library converter.
            CreateCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' 指定されたCAbbrCollectionを別のオブジェクトに移動する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection _
                            (ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection,
                             ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection,
                             ByVal intStartIndex As Integer
                             ) As Integer
            ' destList is received ByRef and passed straight on; the integer returned is the
            ' library's result, unchanged.
            MoveCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 指定されたCAbbrオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObjectV23.Device.Address.CAbbr,
                             ByRef dest As v3.DataObjectV30.Device.Address.CAbbr _
                             ) As v3.DataObjectV30.Device.Address.CAbbr
            ' dest is forwarded as received, and the returned object comes straight from the
            ' library call.
            ConvertItem = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class

#End Region

End Namespace
