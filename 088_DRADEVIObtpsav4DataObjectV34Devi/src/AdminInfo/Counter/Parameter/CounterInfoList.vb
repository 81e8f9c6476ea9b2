' Defines the counter data models for the Counter.Parameter XML namespace: a typed CollectionBase
' list of color-mode counter entries, and three structurally identical record classes that each
' pair a type string with a count string. Counts stay strings throughout, so nothing here parses,
' adds or range-checks them. Every type has a Copy that builds a new instance field by field, with
' the list copying each element through the element's own Copy. Every type also has a typed Equals
' that compares field by field or element by element and stops at the first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    ''' <summary>カラーモード別カウンター情報リスト</summary>
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList : Inherits CollectionBase

#Region " Public Methods "
        ''' <summary>カラーモード別カウンター情報を取得または設定します。</summary>
        ''' <param name="index">カラーモード別カウンター情報一覧のインデックス</param>
        ''' <returns>カラーモード別カウンター情報を返します。</returns>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                ' index must lie between 0 and Count - 1, or List.Item throws
                ' ArgumentOutOfRangeException. The stored object is cast back to CModeCounterInfo.
                Return CType(List.Item(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                ' Writing through List runs CollectionBase validation, which rejects Nothing with
                ' ArgumentNullException.
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>カラーモード別カウンター情報一覧の追加(Add処理)を行います。</summary>
        ''' <param name="value">カラーモード別カウンター情報の値</param>
        ''' <returns>終了コード</returns>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            ' Returns the zero-based position of the new entry, for example 2 when the list
            ' already held two entries. Nothing is rejected in the same way as in the setter.
            Return (List.Add(value))
        End Function

        ''' <summary>インデックス判定を行います。</summary>
        ''' <param name="value">カラーモード別カウンター情報の値</param>
        ''' <returns>数値</returns>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            ' Returns -1 when the entry is not in the list.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>カラーモード別カウンター情報一覧の挿入(Insert処理)を行います。</summary>
        ''' <param name="index">カラーモード別カウンター情報一覧のインデックス</param>
        ''' <param name="value">カラーモード別カウンター情報の値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            ' index may range from 0 to Count. Inserting at Count appends, and later entries shift
            ' up by one.
            List.Insert(index, value)
        End Sub

        ''' <summary>カラーモード別カウンター情報一覧の削除(Remove処理)を行います。</summary>
        ''' <param name="value">カラーモード別カウンター情報の値</param>
        Public Sub Remove(ByVal value As CModeCounterInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list, rather
            ' than ignoring it.
            List.Remove(value)
        End Sub

        ''' <summary>コレクションに指定した要素が含まれているかどうかを確認します。</summary>
        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            ' The test uses the same lookup as IndexOf, so Contains is True exactly when IndexOf
            ' would return 0 or more.
            Return (List.Contains(value))
        End Function

        ''' <summary>カラーモード別カウンター情報一覧のコピーを作成します。</summary>
        ''' <returns>カラーモード別カウンター情報一覧</returns>
        Public Function Copy() As CModeCounterInfoList
            Dim retInfo As New CModeCounterInfoList

            ' Elements are copied in their original order, each through CModeCounterInfo.Copy. An
            ' empty list loops zero times and returns an empty list.
            For i As Integer = 0 To Me.Count - 1
                retInfo.Add(Me.Item(i).Copy)
            Next
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' A Nothing argument counts as unequal rather than raising an error.
            If objInfo Is Nothing Then
                Return False
            End If

            '件数を検査
            If objInfo.Count <> Me.Count Then
                ' Lists of different lengths, for example 3 entries against 4, fail here before
                ' any element is compared.
                Return False
            End If

            ' Comparison is positional, so [A, B] and [B, A] differ even though they hold the same
            ' entries.
            For i As Integer = 0 To Me.Count - 1
                '要素を逐一検査
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    ' The element check calls the argument's element Equals with this list's
                    ' element, and the first mismatch ends the loop.
                    Return False
                End If
            Next

            ' Reached when the counts match and every index pair matched, which includes two empty
            ' lists.
            Return True
        End Function
#End Region

    End Class

#Region " Pinrt標準・拡張カウンター情報 "
    ''' <summary>Print標準・拡張カウンター情報項目</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo
#Region " Declarations "
        ''' <summary>種別</summary>
        Private myType As String
        ''' <summary>カウント数</summary>
        Private myCount As String
#End Region

#Region " Public Properties "
        ''' <summary>種別を取得または設定します。</summary>
        ''' <value>種別(Type)</value>
        ''' <returns>種別を返します。</returns>
        Public Property Type() As String
            Get
                ' Type and Count are plain pass-through properties, so XmlSerializer reads and
                ' writes them as-is and no value is validated.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>カウント数を取得または設定します。</summary>
        ''' <value>カウント数(Count)</value>
        ''' <returns>カウント数を返します。</returns>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Print標準・拡張カウンター情報クラスのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myType = ""
            ' Both strings start empty so that Equals can call String.Equals on them, even when
            ' deserialized XML omitted an element.
            myCount = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>Print標準・拡張カウンター情報項目のコピーを作成します。</summary>
        ''' <returns>Print標準・拡張カウンター情報項目</returns>
        Public Function Copy() As CPrintCounterInfo
            ' Both fields are immutable strings, so assigning them below gives a copy that changes
            ' independently.
            Dim retInfo As New CPrintCounterInfo    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            ' objInfo must not be Nothing, because its properties are read inside the With block.
            With objInfo
                ' The comparison is ordinal text: a Count of "10" and one of "010" differ even if
                ' both mean ten.
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If
            End With
            ' Reached only when both Type and Count matched exactly.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region " Scan/Fax標準・拡張カウンター情報 "
    ''' <summary>ScanFax標準・拡張カウンター情報項目</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo
#Region " Declarations "
        ''' <summary>種別</summary>
        Private myType As String
        ''' <summary>カウント数</summary>
        Private myCount As String
#End Region

#Region " Public Properties "
        ''' <summary>種別を取得または設定します。</summary>
        ''' <value>種別(Type)</value>
        ''' <returns>種別を返します。</returns>
        Public Property Type() As String
            Get
                ' This class has the same shape as the print counter record but is a distinct
                ' type, so its Equals accepts only another scan/fax record.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>カウント数を取得または設定します。</summary>
        ''' <value>カウント数(Count)</value>
        ''' <returns>カウント数を返します。</returns>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' ScanFax標準・拡張カウンター情報クラスのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myType = ""
            ' Defaults are empty strings, the same as in the print record, and Equals relies on
            ' them being non-Nothing.
            myCount = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>ScanFax標準・拡張カウンター情報項目のコピーを作成します。</summary>
        ''' <returns>ScanFax標準・拡張カウンター情報項目</returns>
        Public Function Copy() As CScanFaxCounterInfo
            ' The copy gets both strings by reference. Because strings are immutable, no state is
            ' shared in a way that matters.
            Dim retInfo As New CScanFaxCounterInfo    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            With objInfo
                ' A Nothing Type on this instance throws NullReferenceException here. A Nothing in
                ' objInfo only makes the result False.
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If
            End With
            ' Two fresh instances compare equal, since both hold empty strings.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region " その他標準・拡張カウンター情報 "
    ''' <summary>その他標準・拡張カウンター情報項目</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo
#Region " Declarations "
        ''' <summary>種別</summary>
        Private myType As String
        ''' <summary>カウント数</summary>
        Private myCount As String
#End Region

#Region " Public Properties "
        ''' <summary>種別を取得または設定します。</summary>
        ''' <value>種別(Type)</value>
        ''' <returns>種別を返します。</returns>
        Public Property Type() As String
            Get
                ' This third record repeats the same Type and Count pair, and its Equals works
                ' only against its own type.
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>カウント数を取得または設定します。</summary>
        ''' <value>カウント数(Count)</value>
        ''' <returns>カウント数を返します。</returns>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' その他標準・拡張カウンター情報クラスのインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myType = ""
            ' The empty defaults let Copy and Equals run on an instance that was never filled.
            myCount = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>その他標準・拡張カウンター情報項目のコピーを作成します。</summary>
        ''' <returns>その他標準・拡張カウンター情報項目</returns>
        Public Function Copy() As CTotalCounterInfo
            ' The new instance's empty defaults are overwritten by the source's values below.
            Dim retInfo As New CTotalCounterInfo    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                ' Fields are compared in order, Type then Count, and the method returns at the
                ' first difference.
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If
            End With
            ' Reached only when both strings matched ordinally.
            Return True
        End Function
#End Region
    End Class
#End Region
End Namespace
