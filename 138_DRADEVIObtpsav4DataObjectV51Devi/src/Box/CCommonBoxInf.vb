' Pairs a box name with an attribute object and serializes them to XML in the
' DataObjectV51.Device.Box namespace. The constructor sets the name to empty and creates an
' attribute. Copy and Equals handle the name as text and pass the attribute to CBoxAttribute's own
' Copy and Equals. CBoxInfo holds one of these as ComInf and reaches it through those two methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Namespace Box
    ''' <summary>
    ''' BOXの共通情報
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Box")> _
    Public Class CCommonBoxInf

        Private myBoxName As String
        Private myBoxAttribute As CBoxAttribute

#Region "プロパティ"

        ''' <summary>BOX名称</summary>
        ''' <value>value</value>
        ''' <returns>Box名称</returns>
        ''' <remarks></remarks>
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal value As String)
                myBoxName = value
            End Set
        End Property
        ''' <summary>属性情報</summary>
        ''' <value>value</value>
        ''' <returns>属性情報</returns>
        ''' <remarks></remarks>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal value As CBoxAttribute)
                myBoxAttribute = value
            End Set
        End Property
#End Region

#Region "コンストラクタ、デストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting with a non-Nothing name and attribute lets Copy and Equals call members on
            ' both without null checks.
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub
#End Region

#Region "インスタンスメソッド"
        ''' <summary>
        ''' オブジェクトの複製を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonBoxInf
            Dim objCopy As New CCommonBoxInf

            With objCopy
                .BoxName = Me.BoxName
                ' Stores whatever CBoxAttribute.Copy returns instead of the same reference.
                ' BoxAttribute must not be Nothing at this point.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 内容比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' objInfo and both sides' BoxName and BoxAttribute must be non-Nothing. The name is
            ' compared ordinally and case-sensitively, and a mismatch returns False before the
            ' attribute is examined.
            With objInfo
                If Not Me.BoxName.Equals(.BoxName) Then Return False
                If Not Me.BoxAttribute.Equals(.BoxAttribute) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
