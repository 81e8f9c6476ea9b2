' Pairs a box name with a CBoxAttribute. Copy and Equals recurse into the attribute, and the
' constructor creates it so that both work on a new instance.
Imports System
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV67.Device.Box")>
    Public Class CCommonBoxInf

#Region "フィールド"

        Private myBoxName As String
        Private myBoxAttribute As CBoxAttribute

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' ボックス名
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
        ''' ボックス属性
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

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myBoxName = ""
            ' Copy and Equals call into the attribute without checking it, so it must stay
            ' non-Nothing.
            Me.myBoxAttribute = New CBoxAttribute
        End Sub

        Public Function Copy() As CCommonBoxInf
            Dim obj As New CCommonBoxInf
            With obj
                .BoxName = Me.BoxName
                ' The attribute goes through its own Copy, so the copy does not share the
                ' attribute object with the source.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With

            Return obj
        End Function

#End Region


#Region "Equals関数"

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            Dim objData As CCommonBoxInf

            ' あらかじめキャストをしてしまう
            objData = objInfo

            ' Compares the names ordinally and case-sensitively first, then calls the attribute's
            ' Equals. objInfo must be non-Nothing.
            If Not Me.BoxName.Equals(objData.BoxName) Then Return False
            If Not Me.BoxAttribute.Equals(objData.BoxAttribute) Then Return False
            objData = Nothing
            Return True
        End Function

#End Region

    End Class
End Namespace
