' Keeps one key entry as four strings, plus a CollectionBase list of such entries; both are marked
' for XML serialization. Copy builds field-by-field duplicates, and CKeyList.Copy uses it per
' element, so a copied list shares no CKey objects with its source. Equals compares values: CKey
' compares field by field, and CKeyList compares position by position, so the same keys in a
' different order are unequal. The list's IndexOf, Contains and Remove instead match by reference,
' because CKey overloads Equals rather than overriding Equals(Object).
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    '/// <summary>
    '/// <para>Key クラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/24</para>
    '/// </summary>
    <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
            ' Every field starts as an empty string rather than Nothing, so Equals can call
            ' String.Equals on a new instance without a null reference.
            myIndex = ""
            myType = ""
            myLength = ""
            myString = ""
        End Sub

#End Region


#Region "properties"

        '/// <summary>
        '/// プロパティー(Index)
        '/// </summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Private myIndex As String

        '/// <summary>
        '/// プロパティー(Type)
        '/// </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myType As String

        '/// <summary>
        '/// プロパティー(Length)
        '/// </summary>
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property
        Private myLength As String

        '2006/11/30****************************************************
        '/// <summary>
        '/// プロパティー(String)
        '/// </summary>
        Public Property StringInfo() As String
            Get
                Return myString
            End Get
            Set(ByVal Value As String)
                myString = Value
            End Set
        End Property
        Private myString As String
        '2006/11/30****************************************************

#End Region


#Region "public function"


        ''' <summary>
        ''' Strings are immutable, so sharing the four references still gives a copy whose later
        ''' property changes never reach this instance.
        ''' </summary>
        Public Overloads Function Copy() As CKey
            Dim myCopyInstance As CKey

            myCopyInstance = New CKey()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .Index = Index
                .Type = Type
                .Length = Length
                .StringInfo = StringInfo
            End With
            Return myCopyInstance
        End Function

        ''' <summary>
        ''' Each field is compared with String.Equals, which is ordinal and case-sensitive: Type "A"
        ''' against "a" returns False. The first mismatch ends the check. objInfo and this
        ''' instance's four fields must not be Nothing, since their members are read directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
            With objInfo
                ' テーブルから取得した順に設定してください
                If Index.Equals(.Index) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If Length.Equals(.Length) = False Then Return False
                If StringInfo.Equals(.StringInfo) = False Then Return False

                Return True
            End With
        End Function


#End Region


    End Class

    '/// <summary>
    '/// <para>CKeyのコンテナクラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits CollectionBase

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
        End Sub

#End Region

#Region "properties"

        '/// <summary>
        '/// インデックスアクセサ
        '/// </summary>
        Default Public Overloads Property Item(ByVal index As Integer) As CKey
            Get
                ' index must lie in 0 to Count-1, or the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List.Item(index), CKey)
            End Get

            Set(ByVal Value As CKey)
                MyBase.List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "public function"

        '/// <summary>
        '/// 追加
        '/// </summary>
        Public Overloads Function Add(ByVal value As CKey) As Integer
            ' Returns the slot the key took, which equals the count before the call: adding to a
            ' list of 2 keys returns 2. CollectionBase validation rejects Nothing with
            ' ArgumentNullException.
            Return MyBase.List.Add(value)
        End Function

        '/// <summary>
        '/// インデックスサーチ
        '/// </summary>
        Public Overloads Function IndexOf(ByVal value As CKey) As Integer
            ' The match is by reference, so a Copy of a stored key returns -1 even though
            ' CKey.Equals would call them equal.
            Return MyBase.List.IndexOf(value)
        End Function

        '/// <summary>
        '/// 指定インデックスに要素を挿入
        '/// </summary>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CKey)
            ' index may run from 0 to Count; passing Count appends at the end.
            MyBase.List.Insert(index, value)
        End Sub

        '/// <summary>
        '/// リストより指定されたオブジェクトを削除
        '/// </summary>
        Public Overloads Sub Remove(ByVal value As CKey)
            ' Removes the first entry that is the same object as value. An equal but separate CKey
            ' is not found, and CollectionBase reports that with ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        '/// <summary>
        '/// 指定の値を含んでいるかのチェック
        '/// </summary>
        Public Overloads Function Contains(ByVal value As CKey) As Boolean
            ' Uses the same reference match as IndexOf.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each element goes through CKey.Copy, so editing a key in the result leaves this list
        ''' untouched; count and order are kept.
        ''' </summary>
        Public Overloads Function Copy() As CKeyList
            Dim myCopyInstance As CKeyList
            Dim i As Integer

            myCopyInstance = New CKeyList()
            For i = 0 To Me.Count - 1
                myCopyInstance.Add(Me.Item(i).Copy)
            Next i

            Return myCopyInstance
        End Function

        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
            Dim i As Integer

            ' Nothing is never equal to a list, not even an empty one.
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch, such as 2 keys against 3, returns False before any element is
            ' compared.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i = 0 To Me.Count - 1
                ' Calls CKey.Equals on the other list's element with this list's element as the
                ' argument, so slot i must match slot i. Elements on both sides must be
                ' non-Nothing.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

#End Region

    End Class

End Namespace
