' Pairs a box name with a box attribute object and sits inside CBoxInfo as ComInf. Copy copies the
' name directly and asks CBoxAttribute's own Copy for the attribute. Equals compares the name and
' then the attribute the same way. Both methods expect the attribute to be non-Nothing, which the
' field initializer provides for a new instance.
Namespace Box

    ''' <summary>
    ''' ボックス共通情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.Box")> _
    Public Class CCommonBoxInf

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals can call BoxName.Equals on a
        ''' freshly built instance.
        ''' </summary>
        Private myBoxName As String = ""                        'ボックス名
        ''' <summary>
        ''' Each instance creates its own attribute object, and Copy replaces it with a duplicate
        ''' instead of sharing it.
        ''' </summary>
        Private myBoxAttribute As New CBoxAttribute             'ボックス属性情報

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
        ''' ボックス属性情報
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
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ボックス共通情報複製関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonBoxInf
            Dim objInfo As New CCommonBoxInf
            With objInfo
                .BoxName = Me.BoxName
                .BoxAttribute = Me.BoxAttribute.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' ボックス共通情報一致比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' Returns False at the first part that differs. The name comparison is ordinal and
            ' case-sensitive.
            With objInfo
                If Me.BoxName.Equals(.BoxName) = False Then Return False
                If Me.BoxAttribute.Equals(.BoxAttribute) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
