' Holds box settings and the list of user boxes as objects serialized to XML.
' CSystemBoxConfiguration groups five CSystemBoxConfigurationSetting records, and each record
' holds three values kept as strings. CUserBoxList is a typed collection of CBoxInfo entries.
' Every class has a Copy that builds a new instance from its members' Copy results, and an Equals
' that compares members in a fixed order and returns False at the first difference. CUserBoxList
' also finds entries by box ID, owner name or tracking ID, and it picks unused box IDs from the
' range 1 to 10000.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' Groups one settings record for each of five box features, all serialized under the same XML
    ''' namespace as the other types in this file.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>ユーザーボックスのリバイバル設定</summary>
        Private myRevival As New CSystemBoxConfigurationSetting
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return (myRevival)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myRevival = value
            End Set
        End Property

        ''' <summary>ユーザーボックスのポーリングコマンド設定</summary>
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return (myPollingSend)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myPollingSend = value
            End Set
        End Property

        ''' <summary>ユーザーボックスの確認印字設定</summary>
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return (myConfirmationPrint)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = value
            End Set
        End Property

        ''' <summary>ユーザーボックスのセキュアドキュメント設定</summary>
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return (mySecretDocument)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                mySecretDocument = value
            End Set
        End Property

        ''' <summary>ユーザーボックスの強制メモリ受信設定</summary>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return (myForceMemoryReceive)
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property

        ''' <summary>
        ''' The new object's fields first get default records, and these lines then replace them
        ''' with copies of this object's records, so the two objects share no setting record.
        ''' </summary>
        Public Function Copy() As CSystemBoxConfiguration
            Dim ret As New CSystemBoxConfiguration
            With ret
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' This overloads Equals with a typed parameter rather than overriding Object.Equals.
        ''' Unlike CUserBoxList.Equals it has no Nothing check, so passing Nothing throws when
        ''' .Revival is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            With objInfo
                If Not Me.Revival.Equals(.Revival) Then
                    Return (False)
                ElseIf Not Me.PollingSend.Equals(.PollingSend) Then
                    Return (False)
                ElseIf Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then
                    Return (False)
                ElseIf Not Me.SecretDocument.Equals(.SecretDocument) Then
                    Return (False)
                ElseIf Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

    ''' <summary>
    ''' Describes one box feature: whether it is enabled, the configured document count and the
    ''' maximum document count, all held as unparsed strings.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>ボックスの機能の有効／無効</summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>設定可能なドキュメント数</summary>
        Private myNumberOfDocument As String = ""
        Public Property NumberOfDocument() As String
            Get
                Return (myNumberOfDocument)
            End Get
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
        End Property

        ''' <summary>最大ドキュメント数</summary>
        Private myMaxNumberOfDocument As String = ""
        Public Property MaxNumberOfDocument() As String
            Get
                Return (myMaxNumberOfDocument)
            End Get
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
        End Property

        ''' <summary>
        ''' Strings cannot be changed in place, so copying the references is enough to make the copy
        ''' independent of this record.
        ''' </summary>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim ret As New CSystemBoxConfigurationSetting
            With ret
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' String.Equals compares exact characters, so numerically equal text still differs. For
        ''' example, NumberOfDocument "10" against "010" returns False even when Enable matches.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                ElseIf Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then
                    Return (False)
                ElseIf Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

    ''' <summary>
    ''' ユーザーボックスデータの List
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase


        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' The element is cast back from the untyped inner list, so only CBoxInfo values should be
        ''' stored through the typed members.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position where the box was appended.
        ''' </summary>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner list, which matches elements with
        ''' Object.Equals(Object), not with any typed Equals overload.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function
        ''' <summary>
        ''' Builds a new list holding each element's Copy result in the same order. An empty list
        ''' yields an empty list.
        ''' </summary>
        Public Function Copy() As CUserBoxList
            Dim ret As New CUserBoxList
            For intCnt As Integer = 0 To Me.Count - 1
                ret.Add(Me(intCnt).Copy)
            Next
            Return (ret)
        End Function
        ''' <summary>ユーザーボックス一覧が同一であるかどうか</summary>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' A Nothing argument or a different count is unequal at once. Otherwise the lists are
            ' compared position by position, so [A, B] against [B, A] fails at index 0. Two empty
            ' lists are equal.
            If objInfo Is Nothing Then
                Return (False)
            ElseIf objInfo.Count <> Me.Count Then
                Return (False)
            Else
                For intCnt As Integer = 0 To Me.Count - 1
                    If Not objInfo.Item(intCnt).Equals(Me(intCnt)) Then
                        Return (False)
                    End If
                Next
            End If
            Return (True)
        End Function

        ''' <summary>
        ''' 利用可能なIDを取得する。
        ''' </summary>
        ''' <param name="MaxCount">取得レコード上限</param>
        ''' <param name="BulletinBoardBoxIDList">掲示板ボックスID一覧</param>
        ''' <returns>
        ''' 利用可能なユーザーボックスID一覧
        ''' </returns>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' Each existing BoxID is turned into a Long with Convert.ToInt64. A value that cannot
            ' be converted throws, and this stops the whole search.
            Dim boxIDList As New ArrayList                                  ' ボックスIDのリスト
            For intCnt As Integer = 0 To Me.Count - 1
                boxIDList.Add(Convert.ToInt64(Me(intCnt).BoxID))
            Next

            Dim availableIds As New ArrayList
            ' Candidates run from 1 up to 10000, so 0 is never offered. For example, with box IDs
            ' 1, 2 and 4, bulletin board IDs {3} and MaxCount 2, the IDs 1 to 4 are skipped and
            ' the result is [5, 6].
            Dim i As Long = 1
            Do
                Dim tempId As Long = i

                ' ArrayList.Contains matches boxed values with Object.Equals, and a boxed Long
                ' only equals another Long. BulletinBoardBoxIDList must therefore hold Long
                ' values, because an Integer 3 would not exclude ID 3. The list is read only when
                ' an ID is not already used by a box, so Nothing there throws at the first free
                ' ID.
                If Not boxIDList.Contains(tempId) AndAlso _
                    Not BulletinBoardBoxIDList.Contains(tempId) Then
                    availableIds.Add(tempId)


                    ' The limit is checked after adding, so a MaxCount of 0 or less still returns
                    ' one ID if any is free. When fewer IDs are free than requested, all free IDs
                    ' found are returned, possibly none.
                    If availableIds.Count >= MaxCount Then
                        ' 取得数の上限に達した場合
                        Exit Do
                    End If
                End If
                i += 1
            Loop Until i > 10000

            ' リストを返す
            GetEmptyBoxId = availableIds
        End Function
        ''' <summary>
        ''' ボックスIDを元にユーザーボックス情報を取得する。
        ''' </summary>
        ''' <param name="boxID">ボックス</param>
        ''' <returns>
        ''' 該当するユーザーボックス
        ''' </returns>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" all mean "no box" and return Nothing without scanning.
            If boxID Is Nothing OrElse ("").Equals(boxID) OrElse _
             ("0").Equals(boxID) Then
                Return Nothing
            End If

            ' Returns a copy of the first entry whose BoxID equals the text exactly, so later
            ' duplicates are ignored. "5" does not match "05". If nothing matches, the result is
            ' Nothing.
            For Each item As CBoxInfo In MyBase.List
                If boxID.Equals(item.BoxID) Then
                    Return item.Copy
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' 所有者名を元にユーザーボックス情報を取得する。
        ''' </summary>
        ''' <param name="ownerUserName">ユーザー名</param>
        ''' <returns>該当するユーザーボックス情報リスト</returns>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' A missing name returns Nothing, while a valid name with no matches returns an empty
            ' list, so callers can tell the two cases apart.
            If ownerUserName Is Nothing OrElse ("").Equals(ownerUserName) OrElse _
             ("0").Equals(ownerUserName) Then
                Return Nothing
            End If

            Dim result As New CUserBoxList
            For Each item As CBoxInfo In MyBase.List
                ' Reads CreateInf on every entry, so each stored box must have CreateInf set or
                ' the scan throws. The name comparison is exact and case-sensitive.
                If ownerUserName.Equals(item.CreateInf.UserName) Then
                    result.Add(item.Copy)
                End If
            Next
            ' リストを返す
            ItemByOwner = result

        End Function

        ''' <summary>
        ''' トラッキングIDを元にユーザーボックス情報を取得する。
        ''' </summary>
        ''' <param name="trackID">トラッキングID</param>
        ''' <returns>該当するユーザーボックス情報リスト</returns>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Follows the same rules as ItemByOwner: Nothing, "" or "0" give Nothing, and
            ' otherwise copies of all entries with an exactly equal TrackID are collected in list
            ' order.
            If trackID Is Nothing OrElse ("").Equals(trackID) OrElse _
             ("0").Equals(trackID) Then
                Return Nothing
            End If

            Dim result As New CUserBoxList
            For Each item As CBoxInfo In MyBase.List
                If trackID.Equals(item.TrackID) Then
                    result.Add(item.Copy)
                End If
            Next
            ' リストを返す
            ItemByTrackID = result
        End Function

    End Class

End Namespace
