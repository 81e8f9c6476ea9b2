' Stores one system box setting as three strings: an enable value, a document count and a second
' count named as a maximum. All three start as empty text, so the ordinal comparisons in Equals do
' not meet Nothing on a new instance. Copy returns a new object with the same three strings.
' Equals compares them in order and stops at the first difference. CSystemBoxConfiguration builds
' five of these and delegates its own Copy and Equals to them.
Namespace Box
    ''' <summary>
    ''' システムボックス設定項目オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>
        ''' Values stay as text and this class never converts them to a Boolean or a number, so "1"
        ''' and "01" compare unequal.
        ''' </summary>
        Private myEnable As String
        Private myNumberOfDocument As String
        Private myMaxNumberOfDocument As String

#Region "プロパティ"
        ''' <summary>有効</summary>
        ''' <value>value</value>
        ''' <returns>有効</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>文書数</summary>
        ''' <value>value</value>
        ''' <returns>文書数</returns>
        ''' <remarks></remarks>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
        End Property
        ''' <summary>自文書数</summary>
        ''' <value>value</value>
        ''' <returns>自文書数</returns>
        ''' <remarks></remarks>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
        End Property

#End Region

#Region "コンストラクタ、デストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub
#End Region

#Region "インスタンスメソッド"
        ''' <summary>
        ''' オブジェクトの複製を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Strings are immutable, so sharing them gives a copy that changes independently of
            ' this object.
            Dim objCopy As New CSystemBoxConfigurationSetting

            With objCopy
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' objInfo must not be Nothing; the comparison is ordinal and case-sensitive, so "True"
            ' and "true" differ.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then Return False
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
