' Holds a box name and a CBoxAttribute, with a deep Copy and a content Equals that CBoxInfo calls
' for its common part.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>Box機能格納用クラス</summary>
    <XmlType(Namespace:="DataObjectV61.Device.Box")> _
    Public Class CCommonBoxInf
        ''' <summary>Box名称</summary>
        Private myBoxName As String
        ''' <summary>Boxの属性情報</summary>
        Private myBoxAttribute As CBoxAttribute

        ''' <summary>Box名称
        ''' </summary>
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property
        ''' <summary>Boxの属性情報
        ''' </summary>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property

        ''' <summary>コンストラクタ
        ''' </summary>
        Public Sub New()
            myBoxName = ""
            ' Non-null defaults matter because Copy and Equals call into both members without
            ' checks.
            myBoxAttribute = New CBoxAttribute()
        End Sub

        ''' <summary>オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CCommonBoxInf
            Dim obj As New CCommonBoxInf()

            With obj
                .BoxName = BoxName
                ' The attribute is duplicated through its own Copy, so the copy owns a separate
                ' attribute object.
                .BoxAttribute = BoxAttribute.Copy()
            End With

            Return obj
        End Function

        ''' <summary>オブジェクトの内容を比べる
        ''' </summary>
        ''' <param name="objInfo">比べるオブジェクト</param>
        ''' <returns>True:オブジェクトの内容が同じ時</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean

            ' BoxName is compared ordinally and case-sensitively before the attribute, and the
            ' first mismatch returns False; a Nothing objInfo or a Nothing BoxName on this side
            ' raises NullReferenceException, while a Nothing BoxName only on objInfo gives False.
            With objInfo
                If BoxName.Equals(.BoxName) = False Then Return False
                If BoxAttribute.Equals(.BoxAttribute) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
