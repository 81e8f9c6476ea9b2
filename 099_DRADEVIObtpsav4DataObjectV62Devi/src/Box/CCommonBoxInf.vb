' Pairs a box name string with a CBoxAttribute object and serves as the ComInf part of CBoxInfo.
' CBoxInfo.Copy and CBoxInfo.Equals call into Copy and Equals here, which in turn pass
' BoxAttribute to its own Copy and Equals. Together they form one level of the deep copy and
' comparison chain.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' 共通箱情報オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.Box")>
    Public Class CCommonBoxInf
        ''' <summary>
        ''' Box名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myBoxName As String
        ''' <summary>
        ''' Box属性
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myBoxAttribute As CBoxAttribute
        ''' <summary>
        ''' Box名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal value As String)
                myBoxName = value
            End Set
        End Property
        ''' <summary>
        ''' Box属性
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal value As CBoxAttribute)
                myBoxAttribute = value
            End Set
        End Property
        ''' <summary>
        ''' CCommonBoxInfコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' BoxAttribute is created here so that Copy and Equals on a fresh instance have an
            ' object to call into; setting it to Nothing later makes both of them throw.
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonBoxInf
            Dim clone As CCommonBoxInf = New CCommonBoxInf
            With clone
                .BoxName = Me.BoxName
                ' The attribute goes through its own Copy instead of assigning the same reference,
                ' so the clone does not hold this instance's attribute object.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' objInfo must not be Nothing. The name is compared first as exact text, and
            ' BoxAttribute is checked with its own Equals only when the names match.
            With objInfo
                If Not Me.BoxName.Equals(.BoxName) Then
                    Return False
                End If
                If Not Me.BoxAttribute.Equals(.BoxAttribute) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
