' Holds an ordered, index-addressed list of CAbbr entries on top of CollectionBase and adds
' operations over the whole list. Copy and Clone build a new list from each entry's own Copy.
' Equals compares two lists position by position, so order matters. The counting and checking
' methods scan the list front to back, reading each entry's EditFlag, IsError, IsEdited or nested
' send configuration, and none of them change the list. ItemByAbbrNo finds an entry by its number,
' and the ICopyPastable members expose copy, count and a fixed version key through that interface.
Namespace Address
#Region "Access from DataObjectV*."

''' --------------------------------------------------------------------------------------------------------
''' <summary>The class defines Address Configuration Info.</summary>
''' --------------------------------------------------------------------------------------------------------
<System.Serializable(), _
System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV65.Device.Address")> _
Public Class CAbbrCollection
    Inherits System.Collections.CollectionBase
    Implements v2.DataObject.ICopyPastable

#Region "Fields"

    ''' <summary>Limitation count of Collection. Set "0"(Zero) for no limitless.</summary>
    Public Const COUNT_MAX As Integer = 2000

#End Region

#Region "Property"

    ' -------------------------------------------------------------------------------
    ' Access from DataObjectV*.Converter
    ' -------------------------------------------------------------------------------
    Default Public Property Item(ByVal index As Integer) As CAbbr
        Get
            ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
            ' underlying list.
            Return CType(Me.List.Item(index), CAbbr)
        End Get
        Set(ByVal value As CAbbr)
            Me.List.Item(index) = CType(CType(value, CAbbr), CAbbr)
        End Set
    End Property

#End Region

#Region "Methods"

    ' -------------------------------------------------------------------------------
    ' Access from DataObjectV*.Converter
    ' -------------------------------------------------------------------------------

    ''' <summary>Add a Abbr.</summary>
    Public Function Add(ByVal value As CAbbr) As Integer
        Return Me.List.Add(value)
    End Function

    ''' <summary>Get an index.</summary>
    Public Function IndexOf(ByVal value As CAbbr) As Integer
        Return Me.List.IndexOf(value)
    End Function

    ''' <summary>Insert in a index.</summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>Remove from list.</summary>
    Public Sub Remove(ByVal value As CAbbr)
        Me.List.Remove(value)
    End Sub

    ''' <summary>Does it contain specific value ?</summary>
    Public Function Contains(ByVal value As CAbbr) As Boolean
        ' If value is not of type AbbrDatail, this will return false.

        Return List.Contains(value)
    End Function

#End Region

#Region "Methods"

    ''' <summary>Copy Constructor.</summary>
    Public Function Copy() As CAbbrCollection
        Dim objNew As New CAbbrCollection

        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' The new list keeps this order and holds each element's Copy, not the element itself.
            objNew.Add(Me.Item(Loop_).Copy())
        Next


        Return objNew
    End Function

    ''' <summary>Compare Object.</summary>
    Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
        ' A Nothing argument compares unequal instead of throwing, and a count mismatch returns
        ' before any element is compared.
        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' The comparison is positional, so [A, B] against [B, A] is unequal. The call goes
            ' through the argument's element and passes this list's element.
            If Not objInfo.Item(Loop_).Equals(Me.Item(Loop_)) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>Get Abbr Count From Collection</summary>
    Public Function GetEntryCount() As Integer
        Dim EntryCount As Integer = 0
        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' Only entries whose EditFlag is exactly Registered are counted, so Appended or
            ' Modified entries are left out.
            If Me.Item(Loop_).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                EntryCount = EntryCount + 1
            End If
        Next

        Return EntryCount
    End Function

    '---------------------------------------------------------------
    '　機能：Abbr情報の登録件数を取得する
    '　引数：CountSendMode 集計するスキャン送信モード
    '---------------------------------------------------------------
    Public Function GetEntryCount(ByVal CountSendMode As String) As Integer

        '引数が正しく入っていないのであれば終了
        If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then
            ' A Nothing or empty mode returns 0 without scanning the list.
            Return 0
        End If

        Dim EntryCount As Integer = 0
        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' Both conditions must hold, and the mode must match exactly, so an entry whose
            ' SendMode is Nothing never matches. For example, three Registered entries with modes
            ' "A", "B" and "A", counted with CountSendMode "A", give 2.
            If Me.Item(Loop_).EditFlag = Common.CEnumDefine.EEditFlag.Registered AndAlso _
               CountSendMode.Equals(Me.Item(Loop_).SendConfiguration.AddressInfo.SendMode) Then

                EntryCount = EntryCount + 1

            End If
        Next

        Return EntryCount

    End Function

    ''' <summary>Check if Error exists.</summary>
    Public Function IsError() As Boolean
        Dim bRet As Boolean

        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' Stops at the first entry that reports an error; an empty list returns False.
            bRet = Me.Item(Loop_).IsError()
            If bRet = True Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>Common Interface : Check if Data is Edited.</summary>
    Public Function IsEdited() As Boolean
        Dim bRet As Boolean

        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' Exits early in the same way as IsError: True as soon as one entry reports edits, and
            ' False for an empty list.
            bRet = Me.Item(Loop_).IsEdited()
            If bRet = True Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region

#Region "Fields & Property - FOR API. Use only in the library."

    'API : 検索用キー項目
    ''' <summary>API: for ItembyID Property</summary>
    Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
        Get
            Dim Loop_ As Integer
            For Loop_ = 0 To Me.Count - 1
                ' key must not be Nothing, because Equals is called on it. The first entry with an
                ' equal AbbrNo wins, and Nothing is returned when no entry matches.
                If key.Equals(Me.Item(Loop_).AbbrNo) Then
                    Return Me.Item(Loop_)
                End If
            Next

            Return Nothing
        End Get
    End Property

#End Region

#Region "Interface"
    ''' <summary>
    ''' 自身のデータの型名を取得するメソッド
    ''' </summary>
    ''' <returns>データの型名</returns>
    Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
        ' Returns the same fixed string for every instance, whatever the list holds.
        Return "DataObjectV65"
    End Function

    ''' <summary>
    ''' 自身のディープコピーを取得するメソッド
    ''' </summary>
    ''' <returns>自身のディープコピー</returns>
    Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone

        ' Clone is Copy returned as Object, so the interface and the typed method give the same
        ' result.
        Return Me.Copy()
    End Function

    ''' <summary>
    ''' オブジェクトをシリアライズする為のメソッド
    ''' </summary>
    ''' <param name="info">シリアライズする情報</param>
    ''' <param name="context">シリアライズ先のコンテキスト</param>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
        ' Only the type is recorded in info; no element values are added here.
        info.SetType(GetType(CAbbrCollection))
    End Sub

    ''' <summary>
    ''' リストに含まれる要素数を返却する為のメソッド
    ''' </summary>
    ''' <returns>要素数</returns>
    Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
        ' Gives the same value as Count, exposed through the interface.
        Return MyBase.Count
    End Function

#End Region

    '---------------------------------------------------------------
    '　機能：SMIME情報の登録件数を取得する
    '　戻値：SMIME情報の登録件数
    '---------------------------------------------------------------
    ''' <summary>
    ''' SMIME情報の登録件数を取得する.
    ''' </summary>
    ''' <returns>SMIME情報の登録件数</returns>
    Public Function GetSmimeDataCount() As Integer
        Dim nSmimeCnt As Integer = 0

        ' For Each casts each stored element to CAbbr.
        For Each setAbbr As CAbbr In Me.List
            ' Each entry counts at most once. A non-empty CertificationData counts it, and
            ' SmimeSetting.CertData is checked only when that is absent or empty, so an entry with
            ' both set still adds 1.
            If (Not setAbbr.SendConfiguration.AddressInfo.CertificationData Is Nothing AndAlso _
                setAbbr.SendConfiguration.AddressInfo.CertificationData.Length > 0) Then
                ' 証明書が実在する場合

                ' 証明書付き件数をインクリメントする
                nSmimeCnt += 1
            ElseIf (Not setAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData Is Nothing AndAlso _
                    setAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0) Then
                ' 証明書は実在していないが、証明書取得用URLによる
                ' 証明書取得予約が入っている場合(情報は証明書取得用URL設定にある)

                ' 証明書付き件数をインクリメントする
                nSmimeCnt += 1
            End If
        Next

        Return nSmimeCnt
    End Function

End Class

#End Region


End Namespace
