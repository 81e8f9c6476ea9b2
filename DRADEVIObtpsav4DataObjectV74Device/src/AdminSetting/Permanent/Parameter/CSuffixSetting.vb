' Holds one suffix entry as an XML-serializable record with an index, the suffix text and an edit
' state. IsEdited and IsError read only the edit state, while Copy and Equals let callers snapshot
' an entry and later detect changes to its index or text.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' サフィックス設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="SuffixInfo")> _
    Public Class CSuffixSetting

#Region "Fields"
        ''' <summary>No</summary>
        Private myIndex As String = ""
        ''' <summary>サフィックス</summary>
        Private mySuffix As String = ""
        ''' <summary>編集フラグ</summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
#End Region

#Region "Properties"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>サフィックス</summary>
        Public Property Suffix() As String
            Get
                Return Me.mySuffix
            End Get
            Set(ByVal value As String)
                Me.mySuffix = value
            End Set
        End Property

        ''' <summary>編集フラグ</summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property
#End Region

#Region "Method"

        'コンストラクタ
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>コピーを作成したオブジェクト</returns>
        Public Function Copy() As CSuffixSetting
            Dim objNew As New CSuffixSetting
            With objNew
                ' Copies the edit state too, so a copy reports the same IsEdited and IsError
                ' results as its source.
                .Index = Me.Index
                .Suffix = Me.Suffix
                .EditFlag = Me.EditFlag
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 同じ情報を持つかどうかを取得する
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>同じ情報を持つ場合Trueを返す</returns>
        Public Function Equals(ByVal objInfo As CSuffixSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Index and suffix are compared as exact,
                ' case-sensitive text; the edit state is not compared, so an entry differing only
                ' in EditFlag counts as equal.
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Suffix.Equals(.Suffix) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 情報の変更があるかを取得する
        ''' </summary>
        ''' <returns>編集した情報がある場合True</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                ' Deleted counts as a pending edit alongside Appended and Modified; every other
                ' state returns False.
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 登録処理でエラーとなっているかを取得する
        ''' </summary>
        ''' <returns>True:エラーあり、False:エラーなし</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            'Me.EditFlagの値で判定
            Select Case myEditFlag
                ' The error states and the states IsEdited accepts do not overlap, so an entry
                ' never reports both an error and an edit at once.
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' データのクリア
        ''' </summary>
        Public Sub ClearData()
            ' Clears only the suffix text; the index and edit state stay, so the entry keeps its
            ' position and pending state.
            Suffix = ""
        End Sub

#End Region
    End Class
End Namespace
