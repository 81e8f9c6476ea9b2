' Upgrades V2.3 address book abbreviation data to V4.2.2 objects in two hops. The V2.3 data goes
' first through the V23toV30 CAbbr converter, and the V3.0 result then goes through the V30toV422
' CAbbr converter. The class holds no state, and the V3.0 objects exist only as locals between the
' two hops.
Namespace V23toV422.Address
''' <summary>
'''UnityV23のアドレス帳省略表データクラスからUnityV4.2.2アドレス帳省略表クラスへのデータ変換を管理するクラス
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

    ''' <summary>
    '''UnityV23のアドレス帳省略表コレクションクラスからUnityV4.2.2アドレス帳省略表コレクション生成後、
    '''UnityV2.3のアドレス帳省略表データコレクションからUnityV4.2.2のアドレス帳省略表データリストに詰め替える
    ''' </summary>
    ''' <param name="sourceList">変換元のUnityV23アドレス帳省略表コレクションクラス</param>
    ''' <returns>変換先のUntiyV4.2.2のアドレス帳省略表コレクションクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection) As V4.DataObjectV422.Device.Address.CAbbrCollection

        ' V3.0 abbreviation collection built by stage one; it is never returned, only handed to
        ' stage two.
        Dim tempV30 As V3.DataObjectV30.Device.Address.CAbbrCollection
        ' Receives the V30toV422 stage's new collection, which is returned unchanged.
        Dim tempV422 As V4.DataObjectV422.Device.Address.CAbbrCollection

        'V23toV30
        tempV30 = V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        'V30toV422
        tempV422 = V4.DataConvertV422.UnityToUnity.V30toV422.Address.CAbbr.CreateCollection(tempV30)
        ' Callers get a newly built collection here, whereas MoveCollection fills the destList
        ' they pass in and returns a count from the V30toV422 stage.
        Return tempV422

    End Function

    ''' <summary>
    '''UnityV23のアドレス帳省略表コレクションクラスからUnityV4.2.2アドレス帳省略表コレクション生成後、
    '''UnityV23のアドレス帳省略表コレクションからUnityV4.2.2アドレス帳省略表コレクションのアドレス帳省略表データリストに詰め替える
    ''' </summary>
    ''' <param name="sourceList">変換元のUnityV23アドレス帳省略表コレクションクラス</param>
    ''' <param name="destList">変換先のUnityV4.2.2アドレス帳省略表コレクションクラス</param>
    ''' <param name="intStartIndex">checkBox項目の数</param>
    ''' <returns>変換後のアドレス帳省略表コレクションの数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection, _
    ByRef destList As V4.DataObjectV422.Device.Address.CAbbrCollection, _
    ByVal intStartIndex As Integer) As Integer

        ' V23toV30 で中間インスタンスを生成
        Dim tempV30 As V3.DataObjectV30.Device.Address.CAbbrCollection

        'V23toV30
        tempV30 = V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.Address.CAbbr.MoveCollection(tempV30, destList, intStartIndex)
    End Function

    ''' <summary>
    '''UnityV23の１アドレス帳省略表データからUnityV4.2.2の１アドレス帳省略表データにデータ変換を行う
    ''' </summary>
    ''' <param name="source">UnityV23のアドレス帳省略表インターフェース</param>
    ''' <param name="dest">UnityV4.2.2のアドレス帳省略表オブジェクト</param>
    ''' <returns>UnityV4.2.2のアドレス帳省略表オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.Address.CAbbr, _
                                ByRef dest As V4.DataObjectV422.Device.Address.CAbbr) As V4.DataObjectV422.Device.Address.CAbbr

        ' Intermediate V3.0 abbreviation created by stage one from source.
        Dim objCAbbr As V3.DataObjectV30.Device.Address.CAbbr
        ' Nothing-valued V3.0 placeholder passed as stage one's destination, so only the caller's
        ' dest reaches stage two.
        Dim intDef As V3.DataObjectV30.Device.Address.CAbbr = Nothing

        'V23toV30
        objCAbbr = V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, intDef)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.Address.CAbbr.ConvertItem(objCAbbr, dest)

    End Function

End Class
End Namespace
