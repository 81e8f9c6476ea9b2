' Holds one custom paper entry as three strings (index, name and media type) and an ordered list
' of such entries. Both types have Copy, which builds independent objects by copying each string
' or each element in turn. Both also have a typed Equals that compares ordinally, field by field
' or element by element in list order. A new entry starts with index "1" and an empty name and
' media type, so Copy and Equals can call string methods on every field of a default object.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' カスタム用紙データ
    ''' </summary>
    Public Class CCustomPaperData

#Region " Constructors "

        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        ''' --------------------------------------------------------------
        Public Sub New()
            ' Index is held as text, not as a number, so a default entry is unequal to one whose
            ' Index is "01".
            myIndex = "1"
            myName = ""
            myMediaType = ""
        End Sub

#End Region

#Region " Public Method "

        ''' <summary>
        ''' この関数は オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>CCustomPaperDataオブジェクト</returns>
        ''' --------------------------------------------------------------
        Public Function Copy() As CCustomPaperData
            ' The three assignments below overwrite this object's constructor defaults. Strings
            ' are immutable, so sharing their references still gives an independent copy.
            Dim objNewObject As New CCustomPaperData

            objNewObject.Index = Index
            objNewObject.Name = Name
            objNewObject.MediaType = MediaType

            Return objNewObject
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' --------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CCustomPaperData) As Boolean
            ' The argument must not be Nothing, and neither may this object's fields, since each
            ' check calls String.Equals on them. The comparison is ordinal and case-sensitive, so
            ' "A4" and "a4" differ. The first differing field returns False without checking the
            ' rest.
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If

                If Not Name.Equals(.Name) Then
                    Return False
                End If

                If Not MediaType.Equals(.MediaType) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region " Public Property "

        Private myIndex As String
        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Private myName As String
        ''' <summary>
        ''' 名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Private myMediaType As String
        ''' <summary>
        ''' 用紙種類
        ''' </summary>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal value As String)
                myMediaType = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' カスタム用紙データリスト
    ''' </summary>
    Public Class CCustomPaperDataList : Inherits CollectionBase

#Region " Public Method "

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCustomPaperData
            Get
                ' CollectionBase stores items as Object, so the getter casts back. An index
                ' outside 0 to Count-1 raises ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CCustomPaperData)
            End Get
            Set(ByVal Value As CCustomPaperData)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' この関数は、要素を末尾に追加し新しいリストの数を返します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <returns>新しいリストの数</returns>
        ''' <remarks>要素をListに追加</remarks>
        Public Function Add(ByVal value As CCustomPaperData) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' この関数は、リスト内の指定された要素を検索し一致した場所の添え字を返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>添え字(見つからない場合は -1)</returns>
        ''' <remarks>指定された要素のListの位置を返す</remarks>
        Public Function IndexOf(ByVal value As CCustomPaperData) As Integer
            ' CCustomPaperData declares no Equals(Object) override, so this search, Contains and
            ' Remove find an entry only by reference, not by the typed Equals. A copy with
            ' identical fields gives -1 here.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' このファンクションは、指定された添え字に要素を挿入します.
        ''' </summary>
        ''' <param name="index">添え字の位置</param>
        ''' <param name="value">要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCustomPaperData)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' この関数は、リストから指定された要素を削除します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <remarks>指定された要素を削除</remarks>
        Public Sub Remove(ByVal value As CCustomPaperData)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' この関数は、リストに要素が含まれているかを返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>True if value is found in the list; otherwise, False.</returns>
        ''' <remarks>リストに要素があるか</remarks>
        Public Function Contains(ByVal value As CCustomPaperData) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CCustomPaperDataList
            Dim objNew As New CCustomPaperDataList

            For i As Integer = 0 To Count - 1
                ' Each element is copied through CCustomPaperData.Copy, so the new list shares no
                ' entries with this one. A Nothing element would fail here.
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' --------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CCustomPaperDataList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different lengths are unequal before any element is compared. Two empty
            ' lists are equal.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Elements are matched by position, so the same entries in another order make the
                ' lists unequal.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class

End Namespace
