' Keeps CTrackInfo items in insertion order on top of CollectionBase. Add stores the object
' reference as given, and the indexer casts each stored item back to CTrackInfo. Edit changes an
' item in place, Equals compares two collections position by position, and Copy builds a new
' collection from per-item copies.
Namespace Auth.Data
Public Class CTrackDataCollection
    Inherits System.Collections.CollectionBase
    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    コンストラクタ
    '   補足：    
    '   備考：
    '   戻値：    なし
    '   機能説明：インスタンス生成時に行なう処理を実装する。
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Sub New()

    End Sub


    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    項目追加処理
    '   補足：    項目をコレクションに追加する
    '   備考：
    '   戻値：    なし
    '   機能説明：
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Sub Add(ByVal objTrackInfo As Info.CTrackInfo)
        ' The reference itself is stored, so later changes to objTrackInfo show up inside the
        ' collection.
        Me.List.Add(objTrackInfo)
    End Sub


    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    取得処理
    '   補足：
    '   備考：    
    '   戻値：    オブジェクト
    '   機能説明：
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Info.CTrackInfo
        Get
            ' An index outside 0 to Count - 1 makes the underlying list throw
            ' ArgumentOutOfRangeException.
            Return CType(List.Item(intIndex), Info.CTrackInfo)
        End Get
    End Property


    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    項目編集処理
    '   補足：    選択された項目を編集する
    '   備考：
    '   戻値：    なし
    '   機能説明：
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Sub Edit(ByVal intIndex As Integer, ByVal objTrackInfo As Info.CTrackInfo)
        ' Updates the stored object in place, so every holder of that reference sees the change.
        ' Only TrackNo, TrackName, TrackPassword and MaxAllowance are copied; the counter fields
        ' keep their current values.
        With CType(Me.List.Item(intIndex), Info.CTrackInfo)
            .TrackNo = objTrackInfo.TrackNo
            .TrackName = objTrackInfo.TrackName
            .TrackPassword = objTrackInfo.TrackPassword
            .MaxAllowance = objTrackInfo.MaxAllowance
        End With

    End Sub

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    等価性を確認する
    '   補足：
    '   備考：
    '   戻値：    
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function Equals(ByVal objTrackDataCollection As CTrackDataCollection) As Boolean
        ' 要素数が異なるならNG
        If Me.List.Count <> objTrackDataCollection.Count Then Return False
        ' 要素値が異なるならNG
        For intIndex As Integer = 0 To Me.List.Count - 1
            ' Comparison goes by position after the count check, so the same items in a different
            ' order return False. A Nothing argument throws at its Count.
            If Not CType(Me.List.Item(intIndex), Info.CTrackInfo).Equals(objTrackDataCollection.Item(intIndex)) Then
                Return False
            End If
        Next intIndex
        Return True
    End Function

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    オブジェクト複製する
    '   補足：
    '   備考：
    '   戻値：    
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function Copy() As CTrackDataCollection
        Dim CDest As New CTrackDataCollection
        For i As Integer = 0 To Me.List.Count - 1
            ' Each element goes through CTrackInfo.Copy instead of being added again by reference,
            ' so the two collections hold separate item objects.
            CDest.Add(CType(Me.List.Item(i), Info.CTrackInfo).Copy)
        Next
        Return CDest
    End Function

End Class

End Namespace
