' Converts abbreviation entries and collections from 2.3 directly to the 4.1 model by delegating
' each call to the DataConvertV41 library's V23toV41 converter, with no intermediate version and
' no state of its own.
Namespace V23toV41.Address
Public Class CAbbr

    ''' <summary>
    ''' DataObjectの新規作成
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) _
    As v4.DataObjectV41.Device.Address.CAbbrCollection

        Dim result As v4.DataObjectV41.Device.Address.CAbbrCollection = v4.DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.CreateCollection(sourceList)
        Return result

    End Function

    ''' <summary>
    ''' 略称情報を移行先のコレクションのインデックス番号の位置に設定します
    ''' </summary>
    ''' <param name="sourceList">設定元</param>
    ''' <param name="destList">設定先</param>
    ''' <param name="intStartIndex">設定先の開始インデックス</param>
    ''' <returns>設定終了後のインデックス番号</returns>
    Public Shared Function MoveCollection( _
        ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
        ByRef destList As v4.DataObjectV41.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer

        ' destList and intStartIndex are forwarded unchanged, and the index in the result comes
        ' only from the library.
        Dim result As Integer = v4.DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        Return result

    End Function


    Public Shared Function ConvertItem( _
        ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
        ByRef dest As v4.DataObjectV41.Device.Address.CAbbr) _
    As v4.DataObjectV41.Device.Address.CAbbr

        ' dest is forwarded to the library unchanged, and the library's result, not dest, is what
        ' this method returns.
        Dim result As v4.DataObjectV41.Device.Address.CAbbr = v4.DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.ConvertItem(source, dest)
        Return result

    End Function

End Class
End Namespace
