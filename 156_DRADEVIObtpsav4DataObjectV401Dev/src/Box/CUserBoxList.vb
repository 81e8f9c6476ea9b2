' Holds a user's boxes as an ordered, typed list of CBoxInfo built on CollectionBase, and adds
' deep copying, position-by-position comparison and lookups by box ID, owner name and track ID.
' Every lookup returns copies made with CBoxInfo.Copy, so changing a result never changes this
' list. GetEmptyBoxId reads the BoxID of every held box and returns the lowest numbers from 1 to
' 10000 that neither this list nor the caller's bulletin-board list uses.
Imports System.Xml.Serialization

Namespace Box
''' <summary>
''' ユーザーボックスを操作するためのクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV401.Device.Box")> _
Public Class CUserBoxList
    Inherits CollectionBase

    '==================================================================================================
    ' nested types
    '==================================================================================================


    '==================================================================================================
    ' member variables
    '   (名前の先頭に "my" をつける、public変数では宣言せず property 経由で使用すること)
    '==================================================================================================


    '==================================================================================================
    ' properties
    '   (member variable には直接アクセスせず property 経由で読み書きすること)
    '==================================================================================================
    ''' <summary>
    ''' 現在インデックスされている要素を取得または設定します。
    ''' </summary>
    ''' <param name="index">取得または設定する要素の、０から始まるインデックス</param>
    Default Public Property Item(ByVal index As Integer) As CBoxInfo
        Get
            ' The cast always succeeds, because items can only enter through the typed Add, Insert
            ' and Item setter; an index outside 0..Count-1 raises ArgumentOutOfRangeException from
            ' CollectionBase.
            Return CType(List(index), CBoxInfo)
        End Get
        Set(ByVal Value As CBoxInfo)
            ' Replaces the element in place, so Count stays the same; CollectionBase validation
            ' rejects Nothing with ArgumentNullException.
            List(index) = Value
        End Set
    End Property

    '==================================================================================================
    ' methods
    '==================================================================================================
    '--------------------------------------------------------------------------------------------------
    ' constructor / destructor
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' public methods
    '--------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 指定されたオブジェクトを CollectionBase の末尾に追加します。
    ''' </summary>
    ''' <param name="value">CollectionBase の末尾に追加するオブジェクト</param>
    ''' <returns>インデックスが値したインデックスの値</returns>
    Public Function Add(ByVal value As CBoxInfo) As Integer
        ' Returns the zero-based position of the new element, which equals the Count before the
        ' call; CollectionBase rejects Nothing with ArgumentNullException.
        Add = List.Add(value)
    End Function

    ''' <summary>
    ''' 特定のオブジェクトの CollectionBase でのインデックスを調べます。
    ''' </summary>
    ''' <param name="value">インデックスを見つけるオブジェクト</param>
    ''' <returns>CollectionBase 内に存在する場合は value の、０から始まるインデックス。それ以外の場合は -1</returns>
    Public Function IndexOf(ByVal value As CBoxInfo) As Integer
        ' The search runs through the element's Equals(Object), not the typed Equals overload, and
        ' stops at the first hit; returns -1 when nothing matches.
        IndexOf = List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 要素を CollectionBase の指定したインデックスに挿入します。
    ''' </summary>
    ''' <param name="index">value を挿入する位置の、０から始まるインデックス</param>
    ''' <param name="value">CollectionBase に挿入するオブジェクト</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
        ' index may run from 0 to Count, and Count appends; any other value raises
        ' ArgumentOutOfRangeException and leaves the list unchanged.
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 指定されたオブジェクトを CollectionBase から最初に出現した位置で削除します。
    ''' </summary>
    ''' <param name="value">CollectionBase から削除するオブジェクト</param>
    Public Sub Remove(ByVal value As CBoxInfo)
        ' Removes only the first equal element; CollectionBase raises ArgumentException when value
        ' is not in the list.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' 特定の要素が CollectionBase 内に存在するかどうかを判断します。
    ''' </summary>
    ''' <param name="value">CollectionBase 内での検索対象のオブジェクト</param>
    ''' <returns>CollectionBase 内に存在する場合は true。それ以外の場合は false</returns>
    Public Function Contains(ByVal value As CBoxInfo) As Boolean
        ' Equality here comes from Equals(Object), so a copy made by Copy or the ItemBy lookups is
        ' found only if CBoxInfo defines Equals(Object) by content.
        Contains = List.Contains(value)
    End Function

    ''' <summary>
    ''' クラスの内容をコピーした、新しいインスタンスを返します。
    ''' </summary>
    ''' <returns>生成したコピー</returns>
    Public Function Copy() As CUserBoxList
        ' Builds a fresh list so that edits on either side never reach the other.
        Dim objInfo As New CUserBoxList
        Dim i As Integer

        With Me
            For i = 0 To Me.Count - 1
                ' Each element is copied with its own Copy and added in the same order, so the
                ' copy compares equal position by position under Equals.
                objInfo.Add(Me.Item(i).Copy)
            Next
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' クラスの内容を比較します。object.Equals()をオーバーロードします。
    ''' </summary>
#If _RELEASE_VERSION = "Trunk" Then
    ''' <summary>
    ''' Both build branches declare the same signature, so the build constant does not change this
    ''' method.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean  'V1.1
#Else   '_RELEASE_VERSION = "ArrowsRe1.0"
    Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean  'V1.1 'V1.2 ADD
#End If
        Dim nIndex As Integer
        ' Nothing is never equal. A count mismatch returns False before any element is compared.
        If (objInfo Is Nothing) Then Return False
        If (objInfo.Count <> Me.Count) Then Return False

        With Me
            For nIndex = 0 To .Count - 1
                ' Compares position by position, so the same boxes in a different order give
                ' False; the argument's element calls Equals with this list's element.
                If (objInfo.Item(nIndex).Equals(.Item(nIndex)) = False) Then
                    Return False
                End If
            Next
        End With

        Return True
    End Function

    ''' <summary>
    ''' 空きのBoxID群を出力
    ''' </summary>
    ''' <returns>MaxCountで指定された数Boxいnfo群を返すおせっかい(提案) This ver.4.3 V4.2</returns>
#If _RELEASE_VERSION = "Trunk" Then
    Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
#Else   '_RELEASE_VERSION = "ArrowsRe1.0"
    Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList  'V1.1 ADD
#End If
        ' Gathers every BoxID used here as Long, so the Contains calls below, which receive Long
        ' values, can match them by value.
        Dim lstUsedBoxId As New ArrayList()
        For nu As Integer = 0 To Me.Count - 1
            ' Convert.ToInt64 raises an exception if a BoxID cannot be turned into a number, and
            ' then the whole call fails.
            lstUsedBoxId.Add(Convert.ToInt64(Me.Item(nu).BoxID))
        Next nu

        Dim lstEmptyBoxId As New ArrayList()

        ' Scans the candidates in ascending order. Example: used IDs {1,2,4}, bulletin list {3},
        ' MaxCount 2 gives [5,6].
        For nu As Long = 1 To 10000
            ' ArrayList.Contains matches by Equals, so entries in BulletinBoardBoxIDList count as
            ' taken only when they are boxed Long values; the list must not be Nothing once a
            ' candidate passes the first test.
            If Not (lstUsedBoxId.Contains(nu) OrElse BulletinBoardBoxIDList.Contains(nu)) Then
                lstEmptyBoxId.Add(nu)
                ' The count is checked only after an add, so a MaxCount of 0 or less still returns
                ' one ID.
                If lstEmptyBoxId.Count >= MaxCount Then
                    Exit For
                End If
            End If
        Next nu
        ' Returns fewer than MaxCount IDs, or an empty list, when 1 to 10000 does not hold enough
        ' free numbers.
        Return lstEmptyBoxId

    End Function


    ''' <summary>
    ''' ボックスIDで指定されたボックスを回収して返します
    ''' </summary>
    ''' <param name="boxID">ID検索文字列</param>
    ''' <returns>必要なボックス設定情報を返します。該当がないときはNothing</returns>
#If _RELEASE_VERSION = "Trunk" Then
    Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
#Else   '_RELEASE_VERSION = "ArrowsRe1.0"
    Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo  'V1.1 ADD
#End If
        ' Nothing, an empty string and "0" are treated as no box and return Nothing without a
        ' search.
        If (boxID Is Nothing) OrElse ("".Equals(boxID)) OrElse ("0".Equals(boxID)) Then
            Return Nothing
        End If
        Dim obj As CBoxInfo
        For Each obj In Me.List
            ' String.Equals is an ordinal, case-sensitive match, and only the first matching box
            ' is returned.
            If (boxID.Equals(obj.BoxID)) Then
                ' Returns a copy, so the caller may change the result without touching the stored
                ' box.
                Return obj.Copy
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 指定されたユーザー名のユーザーが所有するボックスリストを回収して返します
    ''' </summary>
    ''' <param name="ownerUserName">ユーザー名文字列</param>
    ''' <returns>必要なボックス設定情報を返します。該当がないときはNothing</returns>
#If _RELEASE_VERSION = "Trunk" Then
    Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
#Else   '_RELEASE_VERSION = "ArrowsRe1.0"
    Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList  'V1.1 ADD
#End If
        ' An invalid name returns Nothing. A valid name with no boxes instead returns an empty
        ' list, so callers must handle both cases.
        If (ownerUserName Is Nothing) OrElse ("".Equals(ownerUserName)) OrElse ("0".Equals(ownerUserName)) Then
            Return Nothing
        End If
        Dim ResultList As New CUserBoxList
        Dim obj As CBoxInfo
        For Each obj In Me.List
            ' Matches the creator's UserName exactly and case-sensitively; every box whose
            ' CreateInf is reached must be non-Nothing.
            If (ownerUserName.Equals(obj.CreateInf.UserName)) Then
                ResultList.Add(obj.Copy)
            End If
        Next

        ' Matches keep their original order, and each one is an independent copy.
        Return ResultList
    End Function

    ''' <summary>
    ''' 指定されたTrackIDのボックスを回収して返します
    ''' </summary>
    ''' <param name="trackID">TrackID文字列</param>
    ''' <returns>必要なボックス設定情報を返します。該当がないときはNothing</returns>
    Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
        ' Nothing, "" and "0" return Nothing; a valid track ID with no match returns an empty
        ' list.
        If (trackID Is Nothing) OrElse ("".Equals(trackID)) OrElse ("0".Equals(trackID)) Then
            Return Nothing
        End If
        Dim ResultList As New CUserBoxList
        Dim obj As CBoxInfo
        For Each obj In Me.List
            ' Collects every box whose TrackID equals the argument ordinally, not just the first.
            If (trackID.Equals(obj.TrackID)) Then
                ResultList.Add(obj.Copy)
            End If
        Next

        ' Returns copies in list order, so the caller can change them freely.
        Return ResultList
    End Function

    '--------------------------------------------------------------------------------------------------
    ' protected methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' private methods
    '--------------------------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------------------------
    ' event handlers
    '--------------------------------------------------------------------------------------------------
End Class
End Namespace
