' Holds key entries as four string fields (CKey) and an ordered, typed collection of them
' (CKeyList) built on CollectionBase, both marked for XML serialization under one namespace. Each
' type has a Copy method that builds a new instance field by field and an Equals overload that
' compares field by field. CKeyList.Copy and CKeyList.Equals walk the list by index and call the
' matching CKey method for each entry, so both depend on list order. CWep owns a CKeyList and
' routes its own copying and comparison through these methods.
Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.キーリスト構造体
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

        ''' <summary>
        ''' Equals calls String.Equals on these fields of Me, so they must stay non-Nothing; the
        ''' constructor starts each one as an empty string for that reason.
        ''' </summary>
        Private myIndex As String
        Private myType As String
        Private myLength As String
        Private myString As String

        Public Sub New()
            Me.myIndex = ""
            Me.myType = ""
            Me.myLength = ""
            Me.myString = ""
        End Sub

        Public Property Index() As String
            Set(ByVal Value As String)
                myIndex = Value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        Public Property Type() As String
            Set(ByVal Value As String)
                myType = Value
            End Set
            Get
                Return myType
            End Get
        End Property

        Public Property Length() As String
            Set(ByVal Value As String)
                myLength = Value
            End Set
            Get
                Return myLength
            End Get
        End Property

        Public Property StringInfo() As String
            Set(ByVal Value As String)
                myString = Value
            End Set
            Get
                Return myString
            End Get
        End Property

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CKey
            ' Strings are immutable, so assigning the four values gives a copy that shares no
            ' changeable state with this key.
            Dim obj As New CKey

            With obj
                .Index = Index
                .Type = Type
                .Length = Length
                .StringInfo = StringInfo
            End With

            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
            ' Stops at the first field that differs, using String.Equals, which is ordinal and
            ' case-sensitive; for example Index "1" against "01" returns False. objInfo must not
            ' be Nothing, because the With block reads its fields at once.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Length.Equals(.Length) = False Then Return False
                If Me.StringInfo.Equals(.StringInfo) = False Then Return False
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' DeviceSpecific.Setting.Network.キーリストコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        ' Collection.
        Inherits CollectionBase

        ' 機能      : インデックス取得
        '
        ' 返り値    : オブジェクトインスタンス
        '
        ' 機能説明  : 指定されたインデックスの要素を返します。
        '
        ' 備考      : ("Item"関数を含まない。)
        Default Public Property Item(ByVal [index] As Integer) As CKey
            Get
                ' List wraps the inner ArrayList that CollectionBase keeps. An index outside 0 to
                ' Count-1 throws ArgumentOutOfRangeException.
                Return CType(List.Item([index]), CKey)
            End Get

            Set(ByVal Value As CKey)
                List.Item([index]) = Value
            End Set
        End Property

        ' 機能      : インデックス取得
        '
        ' 返り値    : インデックス
        '
        ' 機能説明  : 指定されたオブジェクトインスタンスのインデックスを返します。
        '
        ' 備考      :
        Public Function IndexOf(ByVal value As CKey) As Integer
            ' The ArrayList search uses Object.Equals. CKey overloads Equals rather than
            ' overriding it, so this matches by reference, and a Copy of a stored key returns -1.
            Return List.IndexOf(value)
        End Function

        ' 機能      : 追加
        '
        ' 返り値    : インデックス
        '
        ' 機能説明  : 指定されたオブジェクトインスタンスを終端に追加します。
        '
        ' 備考      :
        Public Function Add(ByVal value As CKey) As Integer
            ' Returns the zero-based position of the new key, which equals the Count before the
            ' call. CollectionBase validation throws ArgumentNullException for Nothing, so stored
            ' entries are never Nothing.
            Return List.Add(value)
        End Function

        ' 機能      : 挿入
        '
        ' 返り値    : なし
        '
        ' 機能説明  : 指定されたインデックスの位置に指定されたオブジェクトインスタンスを挿入します。
        '
        ' 備考      :
        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            ' index may equal Count, which appends. Entries from index onward move up by one, and
            ' a negative or larger index throws ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ' 機能      : 削除
        '
        ' 返り値    : なし
        '
        ' 機能説明  : 指定されたオブジェクトインスタンスを削除します。
        '
        ' 備考      :
        Public Sub Remove(ByVal value As CKey)
            ' Matches by reference, as IndexOf does, and removes the first matching entry.
            ' CollectionBase throws ArgumentException when no entry is the same instance.
            List.Remove(value)
        End Sub

        ' 機能      : 存否
        '
        ' 返り値    : True=ある,False=ない
        '
        ' 機能説明  : 指定されたオブジェクトインスタンスがコレクション内にあるか検索します。
        '
        ' 備考      :
        Public Function Contains(ByVal value As CKey) As Boolean
            ' Matches by reference, as IndexOf does, so a key with equal field values that is a
            ' different instance gives False.
            Return List.Contains(value)
        End Function

        ' 機能      : 値コピー
        '
        ' 返り値    : オブジェクトインスタンス
        '
        ' 機能説明  : このオブジェクトの値を複製して新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CKeyList
            ' Makes a deep copy: each key is cloned through CKey.Copy and added in the same order,
            ' so index i of the result matches index i here. An empty list yields a new empty
            ' list.
            Dim cols As New CKeyList
            Dim i As Integer

            For i = 0 To (Count - 1)
                cols.Add(Me(i).Copy)
            Next

            Return cols
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このコレクションの内容を指定されたコレクションの内容と比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
            ' Unlike the CKey overload, this one handles a Nothing argument and treats it as not
            ' equal.
            If objInfo Is Nothing Then Return False
            ' The count check lets the loop index objInfo without going out of range. A list of 2
            ' keys and a list of 3 keys are unequal before any field is read.
            If objInfo.Count <> Count Then Return False
            Dim i As Integer
            For i = 0 To (Count - 1)
                ' Compares position by position, so [A, B] and [B, A] are unequal even though they
                ' hold the same keys. Me(i) is typed CKey, which selects the field-by-field
                ' overload rather than Object.Equals.
                If objInfo.Item(i).Equals(Me(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
