' Keeps CUserInfo items in insertion order on top of CollectionBase. Add stores the object
' reference as given, and the indexer casts each stored item back to CUserInfo. Equals compares
' two collections position by position, Copy builds a new collection from per-item copies, and
' Edit overwrites the identity, login and group fields of one stored item in place.
Namespace Auth.Data
Public Class CUserDataCollection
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
    '   補足：    引数の情報項目を追加する
    '   備考：
    '   戻値：    なし
    '   機能説明：
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Sub Add(ByVal objUserInfo As Info.CUserInfo)
        ' The reference itself is stored, so later changes to objUserInfo show up inside the
        ' collection.
        Me.List.Add(objUserInfo)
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
    Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Info.CUserInfo
        Get
            ' An index outside 0 to Count - 1 makes the underlying list throw
            ' ArgumentOutOfRangeException.
            Return CType(Me.List.Item(intIndex), Info.CUserInfo)
        End Get
    End Property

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
    Public Function Equals(ByVal objUserDataCollection As CUserDataCollection) As Boolean
        ' 要素数が異なるならNG
        If List.Count <> objUserDataCollection.Count Then Return False

        ' 要素値が異なるならNG
        For intIndex As Integer = 0 To List.Count - 1
            ' Runs only when the counts match. Positions are compared one by one, so the same
            ' users in another order give False, and a Nothing argument throws at its Count.
            If Not CType(List.Item(intIndex), Info.CUserInfo).Equals(objUserDataCollection.Item(intIndex)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：    オブジェクトコピーする
    '   補足：
    '   備考：
    '   戻値：    
    '   機能説明：   
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Function Copy() As CUserDataCollection
        Dim CDest As New CUserDataCollection
        For i As Integer = 0 To Me.List.Count - 1
            ' Each element goes through CUserInfo.Copy instead of being added again by reference,
            ' so the new collection holds separate item objects.
            CDest.Add(CType(Me.List.Item(i), Info.CUserInfo).Copy)
        Next
        Return CDest
    End Function

    ' ----------------------------------------------------------------------------------------------
    '
    '   機能：   項目編集処理
    '   補足：
    '   備考：
    '   戻値：    なし
    '   機能説明：   選択された項目を編集する
    '   備考：
    '
    ' ----------------------------------------------------------------------------------------------
    Public Sub Edit(ByVal intIndex As Integer, ByVal objUserInfo As Info.CUserInfo)
        ' Changes the stored object in place, so every holder of that reference sees the new
        ' values. Eleven fields are copied, including BelongTrackName and both SMTP and POP
        ' credentials, while the counter fields keep their current values.
        With CType(Me.List.Item(intIndex), Info.CUserInfo)
            .UserNo = objUserInfo.UserNo
            .UserName = objUserInfo.UserName
            .UserPassword = objUserInfo.UserPassword
            .EMail = objUserInfo.EMail
            .SMTPAuthUser = objUserInfo.SMTPAuthUser
            .SMTPAuthUserPWD = objUserInfo.SMTPAuthUserPWD
            .POPAuthUser = objUserInfo.POPAuthUser
            .POPAuthUserPWD = objUserInfo.POPAuthUserPWD
            .BelongTrackNo = objUserInfo.BelongTrackNo
			.BelongTrackName = objUserInfo.BelongTrackName
			.MaxAllowance = objUserInfo.MaxAllowance
		End With
	End Sub
End Class

End Namespace
