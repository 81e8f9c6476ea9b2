' Holds one selectable IPP operation entry as three strings (index, operation type and enable
' flag) that XmlSerializer reads and writes under the type name Operation. The six OperationType_
' constants name the expected Type values, but nothing here checks Type against them. Copy and
' Equals work field by field. IsEnable presents the enable flag as a Boolean, while only the
' string form is serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    '''Network/nIPP
    '''Parameterの定義(選択可能なオペレーション)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Operation")> _
    Public Class COperation
#Region "Constant"
        '''<summary>印刷データの送信</summary>
        Public Const OperationType_PrintJob As String = "PrintJob"
        '''<summary>ジョブ情報の検証</summary>
        Public Const OperationType_ValidateJob As String = "ValidateJob"
        '''<summary>ジョブの中止</summary>
        Public Const OperationType_CancelJob As String = "CancelJob"
        '''<summary>ジョブプロパティの取得</summary>
        Public Const OperationType_GetJobAttributes As String = "GetJobAttributes"
        '''<summary>複数のジョブの一覧を取得</summary>
        Public Const OperationType_GetJobs As String = "GetJobs"
        '''<summary>プリンターの状態を取得</summary>
        Public Const OperationType_GetPrinterAttributes As String = "GetPrinterAttributes"
#End Region

#Region "Enum"
#End Region

#Region "Field"
        ''' <summary>
        ''' All three fields are strings so they round-trip through XML unchanged. The constructor
        ''' makes them non-Nothing, which Equals relies on.
        ''' </summary>
        Private myIndex As String
        Private myType As String
        Private myEnable As String
#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:インデックス番号
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:選択可能なオペレーション ※左からチェックボックスのある順番に
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:Enable
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            Me.myIndex = ""
            Me.myType = ""
            ' Enable starts as "False", the text Boolean.FalseString gives, so IsEnable reads
            ' False on a new object instead of failing on an empty string.
            Me.myEnable = Boolean.FalseString
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:COperation型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As COperation
            ' Copy builds a fresh object and assigns each string. Strings are immutable, so a
            ' later Set on either object does not change the other.
            Dim _cOperation As New COperation
            With _cOperation
                .Index = Me.Index
                .Type = Me.Type
                .Enable = Me.Enable
            End With
            Return _cOperation
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COperation) As Boolean
            ' Compares Index, Type and Enable with ordinal, case-sensitive String.Equals, so an
            ' Enable of "True" and one of "true" count as different. objInfo must not be Nothing,
            ' and this object's three strings must be non-Nothing, or NullReferenceException is
            ' raised.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:Enable
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case and numeric text ("0" gives
                ' False, "1" gives True). Any other text, including an empty string, raises
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", the same
                ' spelling the constructor uses.
                Me.myEnable = Value
            End Set
        End Property

#End Region
    End Class

End Namespace
