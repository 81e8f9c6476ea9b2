' Keeps a typed, ordered list of CProgramKey entries on top of CollectionBase, with every typed
' wrapper passing through to the inner List. On that storage it builds a whole-list Copy, an
' order-sensitive Equals, and summaries of each entry's edit state and errors. It also offers
' lookups by KeyNo and a count of entries that carry certificate data. Each query walks the
' entries from index 0 and reads only; none of them changes the list.
Namespace Address
    ''' <summary>
    ''' ProgramKeyの一覧
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV515s.Device.Address")> _
    Public Class CProgramKeyCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' A declared limit of 2000 entries; no method in this class compares Count against it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' メンバへのアクセス.
        ''' </summary>
        ''' <param name="index">インデックス.</param>
        ''' <value>CProgramKey.</value>
        ''' <returns>CProgramKey.</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CProgramKey
            Get
                ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return DirectCast(List(index), CProgramKey)
            End Get
            Set(ByVal value As CProgramKey)
                List(index) = value
            End Set
        End Property


        ''' <summary>
        ''' 追加.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CProgramKey) As Integer

            ' Returns the zero-based slot the item landed in, which is the Count before the call;
            ' CollectionBase refuses Nothing with ArgumentNullException but accepts duplicates.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデックス取得.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CProgramKey) As Integer

            Return (List.IndexOf(value))

        End Function

        ''' <summary>
        ''' 挿入.
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramKey)

            ' Entries from index onward shift up by one; index may equal Count, which appends.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' 削除.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CProgramKey)
            ' Only the first matching entry is removed, and CollectionBase raises
            ' ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CProgramKey) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' コピーの作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKeyCollection

            ' The result holds each entry's Copy in the same index order, inside a new list object
            ' separate from this one.
            Dim objReturn As New CProgramKeyCollection

            For loopCount As Integer = 0 To Count - 1

                objReturn.Add(Me.Item(loopCount).Copy())

            Next

            Return objReturn

        End Function

        ''' <summary>
        ''' メンバの比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramKeyCollection) As Boolean

            ' Order matters: lists [A, B] and [B, A] have the same Count but differ at index 0. A
            ' Nothing argument gives False instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For loopCount As Integer = 0 To Count - 1

                ' The other collection's entry receives this one's entry as its argument, so it is
                ' that entry type's Equals that decides.
                If objInfo.Item(loopCount).Equals(Me.Item(loopCount)) = False Then
                    Return False
                End If

            Next

            Return True

        End Function

        ''' <summary>
        ''' 登録済みレコード数の返却
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer

            ' Only the Registered flag is counted; Appended and Modified entries are left out, so
            ' flags Registered, Appended, Registered give 2.
            Dim RecordCnt As Integer = 0

            For loopCount As Integer = 0 To Count - 1

                If Me.Item(loopCount).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then

                    RecordCnt = RecordCnt + 1

                End If

            Next

            Return RecordCnt

        End Function

        ''' <summary>
        ''' エラーチェック
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Stops at the first entry whose own IsError is True; an empty collection gives False.
            For loopCount As Integer = 0 To Count - 1

                If Me.Item(loopCount).IsError() = True Then

                    Return True

                End If

            Next

            Return False

        End Function

        ''' <summary>ユーザ編集チェック</summary>
        ''' <returns>ユーザ編集状況</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' The same early-exit walk as IsError, driven by each entry's IsEdited.
            For loopCount As Integer = 0 To Count - 1

                If Me.Item(loopCount).IsEdited = True Then

                    Return True

                End If

            Next

            Return False

        End Function

        ''' <summary>キーNoアクセス.</summary>
        ''' <param name="key">key.</param>
        ''' <value>CProgramKey.</value>
        ''' <returns>CProgramKey.</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByKeyNo(ByVal key As String) As CProgramKey
            Get
                ' Returns the first entry whose KeyNo equals key under case-sensitive comparison,
                ' or Nothing if none does; key itself must not be Nothing because Equals is called
                ' on it.
                For I As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(I).KeyNo) Then
                        Return Me.Item(I)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 指定されたアイテムが既に登録されているかを返す.
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ContainsKey(ByVal target As CProgramKey) As Boolean

            '存在しないアイテムの場合は未登録扱い
            If target Is Nothing = True Then
                Return False
            End If

            'キー番号がないアイテムは未登録扱い
            If target.KeyNo Is Nothing OrElse _
               target.KeyNo.Equals("") = True Then
                Return False
            End If

            '検索する
            For I As Integer = 0 To Me.Count - 1
                ' Matching is on KeyNo alone, so a different object with an equal key number
                ' already counts as registered, whereas Contains looks for the item itself.
                If target.KeyNo.Equals(Me.Item(I).KeyNo) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' S/MIME証明書データをもつProgramKeyの数を返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer
            Dim retCount As Integer = 0
            ' For Each casts every stored object to CProgramKey. An entry is counted only when
            ' CertificationData under SendConfiguration.AddressInfo exists and has length greater
            ' than zero; missing or zero-length data is skipped.
            For Each key As CProgramKey In Me.List
                If Not key.SendConfiguration.AddressInfo.CertificationData Is Nothing AndAlso _
                    key.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then

                    retCount += 1
                End If
            Next
            Return retCount
        End Function

    End Class
End Namespace
