Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' + [v3.0]管理者設定/Acounting/Counter Route を設定する CSuffixSetting クラス
    ''' </summary>
    <XmlType("SuffixInfo")> _
    Public Class CSuffixSetting

        ' SuffixNo.
        Private myIndex As String
        ' Suffix
        Private mySuffix As String
        ' Edit Flag発生状態
        Private myEditFlag As EEditFlag

        ''' <summary>
        ''' + [v3.0]SuffixNo.を示す文字列を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' + [v3.0]Suffixを示す文字列を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Suffix() As String
            Get
                Return (mySuffix)
            End Get
            Set(ByVal Value As String)
                mySuffix = Value
            End Set
        End Property
        ''' <summary>
        ''' + [v3.0]Edit Flagを示す文字列を取得または設定する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property EditFlag() As EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' + [v3.0]CSuffixSetting オブジェクトを初期化する
        ''' </summary>
        Public Sub New()

            ' 各メンバを初期化する
            Me.myIndex = ""
            Me.mySuffix = ""
            ' NotRegistered is in neither IsEdited nor IsError, so a new suffix counts as unedited
            ' and free of error.
            Me.myEditFlag = EEditFlag.NotRegistered

        End Sub
        ''' <summary>
        ''' + [v3.0] CSuffixSetting オブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CSuffixSetting

            Dim objInfo As New CSuffixSetting
            With objInfo
                .Index = Me.Index
                .Suffix = Me.Suffix
                ' Copy carries EditFlag while Equals ignores it. A copy compares equal to its
                ' source even after its flag changes.
                .EditFlag = Me.EditFlag
            End With
            Return objInfo

        End Function
        ''' <summary>
        ''' + [v3.0]自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">CSuffixSetting オブジェクト</param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CSuffixSetting) As Boolean

            ' Only Index and Suffix are compared, as case-sensitive text, so "1" and "01" are
            ' different indexes. objInfo must not be Nothing.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Suffix.Equals(.Suffix) Then Return False
            End With
            Return True

        End Function
        ''' <summary>
        ''' + [v3.0]編集ありかを判定する
        ''' </summary>
        ''' <returns>True:編集あり/False:なし</returns>
        Public Function IsEdited() As Boolean

            ' Registered is not counted as an edit. Only Modified, Appended and Deleted are.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted

                    Return True

                Case Else

                    Return False

            End Select
        End Function
        ''' <summary>
        ''' + [v3.0]エラーがあるかを判定する
        ''' </summary>
        ''' <returns>True:エラーあり/False:なし</returns>
        Public Function IsError() As Boolean

            ' Only OnError and OnErrorDuplicate count as errors, so an entry can be neither edited nor in
            ' error.
            Select Case myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate

                    Return True

                Case Else

                    Return False

            End Select
        End Function
        ''' <summary>
        ''' + [v3.0]内容をクリアする
        ''' </summary>
        Public Sub ClearData()

            ' メンバの初期化
            Me.Suffix = ""

        End Sub

    End Class 'CSuffixSetting

    ''' <summary>
    ''' + [V3.0]  CSuffixSetting クラスのリストを管理するコレクションクラス
    ''' </summary>
    <XmlType("SuffixInfoList")> _
    Public Class CSuffixSettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' + [v3.0]  指定されたインデックスにある CSuffixSetting オブジェクトを取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                Return CType(List(index), CSuffixSetting)
            End Get
            Set(ByVal Value As CSuffixSetting)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' + [v3.0]  指定された  CSuffixSetting オブジェクトをコレクションの末尾に追加する
        ''' </summary>
        ''' <param name="value">  CSuffixSetting オブジェクト</param>
        ''' <returns>データオブジェクトが最後に追加されたコレクション内への格納位置</returns>
        Public Function Add(ByVal value As CSuffixSetting) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' + [v3.0]  指定された  CSuffixSetting オブジェクトのコレクション内でのインデックスを返却する
        ''' </summary>
        ''' <param name="value">[in]検索するデータオブジェクト</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            ' IndexOf, Contains and Remove compare through Object.Equals, which this class does
            ' not override. They therefore match by reference, so a copy of an entry is not found.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' + [v3.0]  指定された  CSuffixSetting オブジェクトをコレクション内の指定されたインデックス位置に挿入する
        ''' </summary>
        ''' <param name="index">挿入する位置の、0から始まるインデックス</param>
        ''' <param name="value">挿入する  CSuffixSetting オブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' + [v3.0]  指定された  CSuffixSetting オブジェクトをコレクションから削除する
        ''' </summary>
        ''' <param name="value">削除する   CSuffixSetting オブジェクト</param>
        Public Sub Remove(ByVal value As CSuffixSetting)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' + [v3.0]  コレクション内に指定された CSuffixSetting オブジェクトがあるかどうかを判定する
        ''' </summary>
        ''' <param name="value">[in]検索する CSuffixSetting オブジェクト</param>
        ''' <returns>True/False</returns>
        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' + [v3.0] CSuffixSettingCollection オブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CSuffixSettingCollection

            Dim objInfo As New CSuffixSettingCollection
            For index As Integer = 0 To Count - 1
                ' Each element goes through its own Copy, and the original order is kept.
                objInfo.Add(Item(index).Copy())
            Next
            Return objInfo

        End Function

        ''' <summary>
        ''' + [v3.0]自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo"> CSuffixSettingCollection オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks>True:等しい False:等しくない</remarks>
        Public Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean

            ' Only the argument is checked for Nothing. Elements on either side must not be
            ' Nothing.
            If objInfo Is Nothing Then Return False

            ' 要素数が異なれば、中をチェックしなくても判明する
            If objInfo.Count <> Me.Count Then Return False

            For index As Integer = 0 To Count - 1
                ' The comparison is order-sensitive, and differences in EditFlag do not count.
                If objInfo(index).Equals(Me.Item(index)) = False Then Return False
            Next

            Return True

        End Function
        ''' <summary>
        ''' + [v3.0]エラーがあるかを判定する
        ''' </summary>
        ''' <returns>True:エラーあり/False:なし</returns>
        Public Function IsError() As Boolean

            ' Returns at the first error. An empty collection gives False.
            For i As Integer = 0 To Count - 1
                If Item(i).IsError() Then Return True
            Next
            Return False

        End Function
        ''' <summary>
        ''' + [v3.0]編集ありかを判定する
        ''' </summary>
        ''' <returns>True:編集あり/False:なし</returns>
        Public Function IsEdited() As Boolean

            ' An empty collection reports no edits.
            For i As Integer = 0 To Count - 1
                If Item(i).IsEdited() Then Return True
            Next
            Return False

        End Function

    End Class 'CSuffixSettingCollection
End Namespace
