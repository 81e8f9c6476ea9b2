' Keeps the user boxes as an ordered, CBoxInfo-typed list over CollectionBase and adds lookups on
' top of it. The indexer and list members forward to the inner List, while Copy and Equals work
' element by element in index order. The ItemBy searches scan the list and hand back copies of
' matching boxes rather than the stored instances. GetEmptyBoxId reads every box's BoxID as a
' number and proposes free IDs from 1 to 10000 that neither this list nor a given bulletin board
' ID list uses.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace Box

    ''=====================================================
    'ファイル名     : Device/UserBox/UserBoxList.vb
    '機能           : CUserBoxList
    '                 ユーザーボックスコレクションクラス
    '補足           : CBoxInfoの配列
    '更新履歴       : V1.0.0(2008/05/09) V2.0.3から移行　　　()内は開発者，開発・修正日，開発内容(記事)
    '=========================================================================================
    <XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CUserBoxList
        Inherits System.Collections.CollectionBase

#Region " 定数宣言 "
#End Region

#Region " 変数宣言 "

#End Region

#Region " コンストラクタ "
#End Region

#Region " デストラクタ "
        '============ デストラクタ =============
        ' カバレッジ測定のため、未実装のデストラクタを削除
#End Region

#Region " プロパティ "

#Region " Indexerプロパティ =============================== "
        ''' <summary>インデックス（====ユーザーボックス情報====）</summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List.Item(index), CBoxInfo)
            End Get

            Set(ByVal value As CBoxInfo)
                Me.List.Item(index) = value
            End Set
        End Property
#End Region

#End Region

#Region " 公開メソッド "
        '============ Addメソッド =============
        ''' <summary>コレクション追加(====ユーザーボックス情報====)</summary>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        '============ IndexOfメソッド =============
        ''' <summary>コレクション内位置検索(====ユーザーボックス情報====)</summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        '============ Insertメソッド =============
        ''' <summary>コレクション内挿入(====ユーザーボックス情報====)</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        '============ Removeメソッド =============
        ''' <summary>コレクションから削除(====ユーザーボックス情報====)</summary>
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        '============ Containsメソッド=============
        ''' <summary>コレクション内に存在するか(====ユーザーボックス情報====)</summary>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region " 複製メソッド "
        ''' <summary>複製メソッド</summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CUserBoxList
            Dim objCopy As New CUserBoxList

            Dim intCount As Integer
            For intCount = 0 To (Me.Count - 1)
                objCopy.Add(Me.Item(intCount).Copy())
            Next

            Return objCopy
        End Function
#End Region

#Region " 比較メソッド "
        ''' <summary>比較メソッド</summary>
        ''' <param name="objInfo">比較対象のオブジェクトのインスタンス</param>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' Equals is declared Overloads, so the inherited Equals(Object) reference check stays
            ' available for arguments typed as Object. A Nothing argument is unequal.
            If (objInfo Is Nothing) Then
                Return False
            End If

            With objInfo
                '次元がちがっていればだめ(v3.0で追加)
                If (.Count <> Me.Count) Then
                    Return False
                End If

                Dim intCount As Integer
                For intCount = 0 To (Me.Count - 1)
                    If (.Item(intCount).Equals(Me.Item(intCount)) = False) Then
                        Return False
                    End If
                Next
            End With

            Return True
        End Function
#End Region

        ''' <summary> 空きボックスリストの取得(取得数が指定した数に満たない場合は取得できたリストを返却する) </summary>
        ''' <param name="MaxCount"> 取得するリスト数  </param>
        ''' <param name="BulletinBoardBoxIDList">ボックスIDリストのコレクション</param>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As System.Collections.ArrayList) As System.Collections.ArrayList
            ' Every BoxID goes through Convert.ToInt64, so a BoxID it cannot convert throws here
            ' before any search is made.
            Dim UseBoxIDList As New System.Collections.ArrayList()
            For i As Integer = 0 To Me.Count - 1
                UseBoxIDList.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next i

            Dim result As New System.Collections.ArrayList()
            ' Candidates are tried upward from 1 as Long. ArrayList.Contains uses Equals on boxed
            ' values, so a BulletinBoardBoxIDList entry only blocks an ID when it is stored as
            ' Long: an Integer 3 does not match Long 3. Example: used IDs 1, 2 and 4, bulletin
            ' list {3L} and MaxCount 2 give 5 and 6.
            For i As Long = 1 To 10000
                If Not (UseBoxIDList.Contains(i) OrElse BulletinBoardBoxIDList.Contains(i)) Then
                    result.Add(i)
                    ' The limit is checked only after an ID is added, so a MaxCount of 0 or less
                    ' still returns one ID. If fewer than MaxCount IDs are free, the shorter list
                    ' is returned.
                    If result.Count >= MaxCount Then
                        Exit For
                    End If
                End If
            Next i

            Return result
        End Function
        ''' <summary>ボックスIDで検索</summary>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" are treated as no ID and give Nothing without scanning.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each boxInfo As CBoxInfo In Me.List
                If boxID.Equals(boxInfo.BoxID) Then
                    ' Only the first match is returned, and as a Copy, so assigning to the
                    ' result's properties does not replace the stored element.
                    Return boxInfo.Copy()
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>所有者で検索</summary>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' Blank or "0" input gives Nothing, while a valid name with no matching box gives an
            ' empty list, so callers must handle both results.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            Dim ret As New CUserBoxList()
            For Each boxInfo As CBoxInfo In Me.List
                ' Ownership is read from CreateInf.UserName with case-sensitive comparison, and
                ' every match is added as a Copy in list order.
                If ownerUserName.Equals(boxInfo.CreateInf.UserName) Then
                    ret.Add(boxInfo.Copy())
                End If
            Next
            Return ret
        End Function
        ''' <summary>トラックIDで検索</summary>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim ret As New CUserBoxList()
            For Each boxInfo As CBoxInfo In Me.List
                ' Same pattern as ItemByOwner, matching on TrackID; for example, three boxes with
                ' TrackID "7" give a three-element list of copies.
                If trackID.Equals(boxInfo.TrackID) Then
                    ret.Add(boxInfo.Copy())
                End If
            Next
            Return ret
        End Function
    End Class
End Namespace
