' Converts 2.3 ABBR records to 3.2 form without mapping any field itself. Each method passes its
' input to the 2.3→3.0 converter and feeds that result into the matching 3.0→3.2 converter. The
' collection methods build a whole intermediate 3.0 collection first. MoveCollection then hands
' that collection to the second stage, which writes it into a caller-supplied 3.2 collection from
' a start index and reports a count.
Namespace V23toV32.Address
    ''' <summary>
    ''' データオブジェクトバージョン2.3→3.2変換モジュールクラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' List(2.3)→List(3.2)変換関数
        ''' </summary>
        ''' <param name="sourceList">変換対象Listデータ</param>
        ''' <returns>変換したListデータ</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection

            ' The inner call runs first, so a complete 3.0 collection exists in memory before any
            ' 3.2 element is built. The returned collection is exactly what the 3.0→3.2 stage
            ' produces.
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection(v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' List(2.3)→List(3.2)変換関数
        ''' </summary>
        ''' <param name="sourceList">変換対象Listデータ</param>
        ''' <param name="destList">受取りListオブジェクト</param>
        ''' <param name="intStartIndex">受取りListオブジェクトの書込み開始位置</param>
        ''' <returns>変換処理件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Only the 2.3→3.0 step creates a new collection here. The write into destList, the
            ' use of intStartIndex and the returned count all come from the second stage's
            ' MoveCollection. destList is passed ByRef, so that stage may also replace the
            ' caller's reference.
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection(v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 登録ディスプレイアカウントデータ変換関数
        ''' </summary>
        ''' <param name="source">変換元の登録ABBRデータインスタンス</param>
        ''' <param name="dest">変換後の登録ABBRデータインスタンス 初期値：Nothing</param>
        ''' <returns>変換後の登録ABBRデータインスタンス</returns>
        Public Shared Function ConvertItem( _
                             ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
                             ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) _
                             As v3.DataObjectV32.Device.Address.CAbbr


            '3.0クラス→3.2クラス
            Dim _wkV30dest As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            '2.3クラス→3.0クラス
            _wkV30dest = v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, _wkV30dest)
            ' The 3.0 working object starts as Nothing and is replaced by the first stage's return
            ' value. dest goes only to the second stage and is ByRef, so anything assigned to it
            ' there reaches the caller as well as being returned.
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem(_wkV30dest, dest)

        End Function


    End Class

End Namespace
