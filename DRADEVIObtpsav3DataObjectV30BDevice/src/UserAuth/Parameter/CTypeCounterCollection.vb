' Keeps an ordered list of CTypeCounter entries on top of CollectionBase, with a typed indexer and
' list methods that all pass through the base List. Copy and Equals work entry by entry through
' CTypeCounter's own Copy and Equals, so the order of entries matters to both. GetCounterValue and
' SetCounterValue treat the list as a lookup keyed by CounterType. They act on the first entry
' whose type matches, so a duplicate type later in the list is never read or updated by them.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' タイプカウンターコレクション
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CTypeCounterCollection
        Inherits System.Collections.CollectionBase

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        ''' <summary>
        ''' インデックスを指定し要素にアクセスします。
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>要素にセットする値を設定</value>
        ''' <returns>指定したインデックスの要素を返却</returns>
        Default Public Property Item(ByVal index As Integer) As CTypeCounter
            Get
                Return DirectCast(Me.List(index), CTypeCounter)
            End Get
            Set(ByVal value As CTypeCounter)
                Me.List(index) = value
            End Set
        End Property

        '----------------------------------------------------------------------
        ' Method
        '----------------------------------------------------------------------
        ''' <summary>
        ''' コレクションの最後に指定したCTypeCounterを追加します。
        ''' </summary>
        ''' <param name="value">追加するCTypeCounterオブジェクト</param>
        ''' <returns>追加された位置</returns>
        Public Function Add(ByVal value As CTypeCounter) As Integer
            ' Returns the new entry's position, which is Count - 1 after the add, e.g. 2 when two
            ' entries were already present.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したCTypeCounterが存在するインデックスを取得します。
        ''' </summary>
        ''' <param name="value">検索するCTypeCounterオブジェクト</param>
        ''' <returns>存在したインデックス</returns>
        Public Function IndexOf(ByVal value As CTypeCounter) As Integer
            ' The base list matches with Object.Equals, which CTypeCounter does not override, so
            ' only the same instance is found and a content-equal copy gives -1. Contains and
            ' Remove match the same way.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定したインデックスの場所に指定したCTypeCounterを挿入します。
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するCTypeCounterオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTypeCounter)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定したCTypeCounterを削除します。
        ''' </summary>
        ''' <param name="value">削除するCTypeCounterオブジェクト</param>
        Public Sub Remove(ByVal value As CTypeCounter)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションに、指定したCTypeCounterが含まれるかどうかを確認します。
        ''' </summary>
        ''' <param name="value">検索するCTypeCounterオブジェクト</param>
        ''' <returns>含まれれば、True　それ以外はFalse</returns>
        Public Function Contains(ByVal value As CTypeCounter) As Boolean
            Return Me.List.Contains(value)
        End Function

        '──────────────────────────────────────────────────────────────────────────────
        ' Copy
        '──────────────────────────────────────────────────────────────────────────────
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CTypeCounterCollection
            ' Each entry is copied through CTypeCounter.Copy, so changing a counter in the result
            ' leaves this collection's entries untouched.
            Dim ret As New CTypeCounterCollection
            For idx As Integer = 0 To Me.Count - 1
                ret.Add(Me.Item(idx).Copy())
            Next
            Return ret
        End Function

        '──────────────────────────────────────────────────────────────────────────────
        ' Equals
        '──────────────────────────────────────────────────────────────────────────────
        ''' <summary>
        ''' オブジェクトのコンテンツが同一かどうか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTypeCounterCollection) As Boolean
            If objInfo Is Nothing Then Return False

            ' Equal counts are required first, so the loop below never indexes past the end of
            ' objInfo.
            If objInfo.Count <> Me.Count Then Return False

            ' Pairs are compared by position, so [Bw, Total] and [Total, Bw] are unequal even when
            ' they hold the same values.
            For idx As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(idx).Equals(Me.Item(idx)) Then Return False
            Next
            Return True
        End Function

        '----------------------------------------------------------------------
        ' 追加メソッド
        '----------------------------------------------------------------------
    #Region "バイナリ解析時使用メソッド"
        ''' <summary>
        ''' カウンターの値を取得します。
        ''' </summary>
        ''' <returns>取得した値</returns>
        Public Function GetCounterValue(ByVal strType As String) As String
            ' A type that is not present reads as "0", so a missing counter and a zero counter
            ' give the same result.
            Dim result As String = "0"

            ' The loop stops at the first matching type; a duplicate type later in the list is
            ' never returned.
            For Each objCount As CTypeCounter In Me
                With objCount
                    If .CounterType = strType Then
                        result = .Count
                        Exit For
                    End If
                End With
            Next
            Return result
        End Function 'GetCounterValue

        ' --------------------------------------------------------------------------------
        ' 機能:カウンターの値をセットします。
        ' 引数:(In)strType      登録タイプ
        ' 　　 (In)strCount     登録値
        ' 戻値:なし
        ' --------------------------------------------------------------------------------
        Public Sub SetCounterValue(ByVal strType As String, ByVal strCount As String)
            Dim wdeviation As Boolean = False

            For Each objCount As CTypeCounter In Me
                With objCount
                    ' An existing entry takes strCount as given, even when it is not numeric; only
                    ' a newly added entry is checked.
                    If .CounterType = strType Then
                        .Count = strCount
                        wdeviation = True
                        Exit For
                    End If
                End With
            Next

            ' An absent type is appended at the end, and a non-numeric value is stored as "0". For
            ' example, SetCounterValue("Bw", "abc") on an empty list adds Bw with "0", and
            ' repeating the same call then stores "abc" on that entry.
            If Not wdeviation Then
                Dim objNewData As CTypeCounter = New CTypeCounter()
                With objNewData
                    .CounterType = strType
                    If IsNumeric(strCount) Then
                        .Count = strCount
                    Else
                        .Count = "0"
                    End If
                End With
                Add(objNewData)
            End If

        End Sub
    #End Region
    End Class
End Namespace
