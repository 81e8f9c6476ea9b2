' A typed list of CBoxInfo entries built on CollectionBase. Add, Insert, Remove, IndexOf and
' Contains pass straight through to the inner IList. Copy and Equals work element by element using
' CBoxInfo's own methods. GetEmptyBoxId finds unused box numbers from 1 to 10000 that neither this
' list nor a caller-supplied list takes. The ItemBy lookups return copies of matching entries, so
' editing a result leaves the list unchanged, and IsEdited and IsError report whether any entry
' carries that state.
Namespace Box
    ''' <summary>
    ''' ユーザーボックス設定一覧クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

#Region " Property Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		CUserBoxList.
        '	</Summary>
        '	<Remarks>
        '		indexで指定したインスタンスを返す.
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' The stored object is cast back to CBoxInfo. An index outside 0 to Count-1 makes
                ' CollectionBase throw ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region " Class Method Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスへのインスタンスの追加を行う.
        '	</Summary>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		valueで指定したインスタンスをコレクションに追加する.
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the position of the new entry, which is the old Count. CollectionBase's
            ' default validation throws ArgumentNullException for Nothing, and the same applies to
            ' Insert and the Item setter.
            Return Me.List.Add(value)
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスのインスタンスの位置を検索する.
        '	</Summary>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		valueで指定したインスタンスが格納されているインデックスを返す.
        '	</Remarks>
        '	<Returns>
        '		within Integer valueが無い場合 -1
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Matching calls each element's Equals(Object), not the typed Equals overloads. A
            ' missing value gives -1.
            Return Me.List.IndexOf(value)
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスへのインスタンスの挿入を行う.
        '	</Summary>
        '	<Param name="index">Integer</Param>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		index位置にvalueのインスタンスを追加する.
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスから指定されたインスタンスの削除を行う.
        '	</Summary>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		valueで指定したインスタンスを削除する.
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Only the first matching entry is removed. CollectionBase throws ArgumentException
            ' when the value is not in the list.
            Me.List.Remove(value)
        End Sub
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスに指定されたインスタンスが存在するか判定する.
        '	</Summary>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		valueが存在する場合Trueを返す.
        '	</Remarks>
        '	<Returns>
        '		within Boolean valueが存在する場合 True,存在しない場合 False.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのコピーを生成する.
        '	</Summary>
        '	<Remarks>
        '		本インスタンスのコピーを生成する.
        '	</Remarks>
        '	<Returns>
        '		生成されたコピーインスタンスを返す.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Copy() As CUserBoxList

            'generate copy instance
            Dim objInfo As New CUserBoxList

            'copy properties
            For i As Integer = 0 To (Me.Count - 1)
                ' Each entry is copied with CBoxInfo.Copy and added in the same order, so the new
                ' list shares no element with this one.
                objInfo.Add(Me.Item(i).Copy)
            Next

            'return generated instance
            Return objInfo
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのメンバーが指定されたインスタンスのメンバーと一致するか判定する.
        '	</Summary>
        '	<Param name="objInfo">CUserBoxList</Param>
        '	<Remarks>
        '		全てのメンバーの値に対して一致判定を行う.
        '	</Remarks>
        '	<Returns>
        '		within Boolean 一致した場合 true,一致しない場合 false.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean

            'if Me is reference types and value of objInfo equals a null.
            If objInfo Is Nothing Then
                ' Nothing gives False rather than an exception.
                Return False
            End If

            'if the value objInfo not equals to one of my members
            With objInfo

                ' Lists of different lengths never match, and this check also keeps the index loop
                ' below inside the argument's range.
                If .Count <> Me.Count Then
                    Return False
                End If

                For i As Integer = 0 To (Me.Count - 1)
                    ' Entries are compared by position, so the same boxes in a different order
                    ' make the lists unequal.
                    If .Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next

            End With
            Return True
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		新規登録可能なボックスNoを返す
        '	</Summary>
        '	<Param name="MaxCount">Integer</Param>
        '	<Param name="BulletinBoardBoxIDList">ArrayList</Param>
        '	<Remarks>
        '		新規登録可能なBoxNoを昇順に取得する
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, _
                                      ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList

            Dim UserBoxIDList As New ArrayList

            'ユーザーBox IDのリスト化
            For idx As Integer = 0 To (Me.Count - 1)
                ' IDs are stored as boxed Long so that Contains with the Long loop variable can
                ' match them. A BoxID that Convert.ToInt64 cannot parse throws here.
                UserBoxIDList.Add(Convert.ToInt64(Me.Item(idx).BoxID))
            Next

            Dim EmptyBoxIDList As New ArrayList

            ' A boxed Long only equals another Long, so BulletinBoardBoxIDList must also hold Long
            ' values; an Integer 5 does not match Long 5. Example: user boxes 1, 2 and 4, bulletin
            ' list {3} and MaxCount 2 give {5, 6}.
            For BoxID As Long = 1 To 10000
                If UserBoxIDList.Contains(BoxID) = False Then
                    If BulletinBoardBoxIDList.Contains(BoxID) = False Then
                        EmptyBoxIDList.Add(BoxID)
                        ' The count is checked only after an ID has been added, so a MaxCount of 0
                        ' or less still returns one ID.
                        If EmptyBoxIDList.Count >= MaxCount Then
                            Exit For
                        End If
                    End If
                End If
            Next

            ' The list holds IDs in ascending order. It is shorter than MaxCount when fewer free
            ' IDs exist, and empty when all 10000 are taken.
            Return EmptyBoxIDList

        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		ボックスIDをキーにユーザーボックス設定情報を返す
        '	</Summary>
        '	<Param name="boxID">String</Param>
        '	<Remarks>
        '		ユーザーボックス設定の複製を返す
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo

            ' Nothing, "" and "0" are treated as no box, and Nothing is returned without
            ' searching.
            If boxID Is Nothing OrElse _
               "".Equals(boxID) OrElse _
               "0".Equals(boxID) Then Return Nothing

            For Each BoxInfo As CBoxInfo In List
                ' The first entry whose BoxID is exactly equal wins. Its copy is returned, so
                ' changes to the result do not reach the list.
                If boxID.Equals(BoxInfo.BoxID) Then
                    Return BoxInfo.Copy
                End If
            Next

            ' Nothing here means the list has no entry with that ID.
            Return Nothing

        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		ユーザー名をキーにユーザーボックス設定情報を返す
        '	</Summary>
        '	<Param name="ownerUserName">String</Param>
        '	<Remarks>
        '		該当するユーザーボックス設定の複製を返す
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList

            ' Invalid names give Nothing, but a valid name with no matching entry gives an empty
            ' list, so callers must handle both results.
            If ownerUserName Is Nothing OrElse _
               "".Equals(ownerUserName) OrElse _
               "0".Equals(ownerUserName) Then Return Nothing

            Dim objUserBoxList As New CUserBoxList

            For Each BoxInfo As CBoxInfo In List
                ' Every entry whose creator's UserName matches exactly is added as a copy, in list
                ' order.
                If ownerUserName.Equals(BoxInfo.CreateInf.UserName) Then
                    objUserBoxList.Add(BoxInfo.Copy)
                End If
            Next

            Return objUserBoxList

        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		TrackIDをキーにボックス設定情報を返す
        '	</Summary>
        '	<Param name="trackID">String</Param>
        '	<Remarks>
        '		該当するユーザーボックス設定の複製を返す
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList

            ' Same rule as ItemByOwner: Nothing, "" and "0" give Nothing, while no matches give an
            ' empty list.
            If trackID Is Nothing OrElse _
               "".Equals(trackID) OrElse _
               "0".Equals(trackID) Then Return Nothing

            Dim objUserBoxList As New CUserBoxList

            For Each BoxInfo As CBoxInfo In List
                ' The TrackID must match exactly; all matching entries are returned as copies in
                ' list order.
                If trackID.Equals(BoxInfo.TrackID) Then
                    objUserBoxList.Add(BoxInfo.Copy)
                End If
            Next

            Return objUserBoxList

        End Function

        '-----------------------------------------------------------------------------
        '	<Summary>
        '		EditFlagに値が含まれているかを返す
        '	</Summary>
        '	<Remarks>
        '		含まれていればTrue,なければFalseを返す
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                ' Returns on the first edited entry; an empty list gives False.
                If Me(i).IsEdited Then Return True
            Next
            Return False
        End Function

        '-----------------------------------------------------------------------------
        '	<Summary>
        '		エラーフラグに値が含まれているかを返す
        '	</Summary>
        '	<Remarks>
        '		例外フラグに値が含まれていればTrue,なければFalseを返す
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                ' Returns on the first entry reporting an error; an empty list gives False.
                If Me(i).IsError Then Return True
            Next
            Return False
        End Function

#End Region

    End Class

End Namespace
