Namespace V23toV30.Address

    ''' <summary>
    ''' 短縮宛先　データ情報リスト変換処理（V23→V30）
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Ver.2.3の短縮宛先のコレクションをVer.3.0の短縮宛先のコレクションに変換する	
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのコレクション（v2.CAbbrCollectionクラス）</param>
        ''' <returns>変換先オブジェクトのコレクション（v3.CAbbrCollectionクラス）</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection) As V3.DataObjectV30.Device.Address.CAbbrCollection
            ' Returns the library's V30 collection directly, without inspecting it.
            Return V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Ver.2.3の短縮宛先のコレクションをVer.3.0の短縮宛先のコレクションに変換する
        ''' </summary>
        ''' <param name="destList">コピー先オブジェクトのコレクション（ver.3.0.CAbbrCollectionクラス）</param>
        ''' <param name="sourceList">コピー元オブジェクトのコレクション（V20.CAbbrクラス）</param>
        ''' <param name="intStartIndex">コピー開始のインデックス</param>
        ''' <returns>
        ''' コピー後の件数<br/>
        ''' コピー時、キーが重複している場合には-1が返されます。<br/>
        ''' </returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As V3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is forwarded together with intStartIndex, and the library's count or -1 is
            ' returned untouched.
            Return V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Ver.2.3の短縮宛先データ設定オブジェクトをVer.3.0の短縮宛先データ設定オブジェクトに変換す
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V20.CAbbrクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v3.CAbbrクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.CAbbrクラス）</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.Address.CAbbr, ByRef dest As V3.DataObjectV30.Device.Address.CAbbr) As V3.DataObjectV30.Device.Address.CAbbr
            ' Returns the library's V30 CAbbr; callers should use this return value rather than
            ' assume dest was filled in place.
            Return V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function


    End Class
End Namespace
