' Holds a box name and its attribute record, with copying and comparison that reach into the
' attribute through its own Copy and Equals.
Namespace Box
''' <summary>
''' CCommonBoxInfに関するクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.Box")> _
Public Class CCommonBoxInf
    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Private myBoxName As String = ""
    ''' <summary>
    ''' Created with the object, so Copy and Equals can call into it without a null check.
    ''' </summary>
    Private myBoxAttribute As New CBoxAttribute

    Public Property BoxName() As String
        Get
            Return myBoxName
        End Get
        Set(ByVal Value As String)
            myBoxName = Value
        End Set
    End Property

    Public Property BoxAttribute() As CBoxAttribute
        Get
            Return myBoxAttribute
        End Get
        Set(ByVal Value As CBoxAttribute)
            myBoxAttribute = Value
        End Set
    End Property

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CCommonBoxInf
        Dim objInfo As New CCommonBoxInf
        With objInfo
            .BoxName = Me.BoxName
            .BoxAttribute = Me.BoxAttribute.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
        With objInfo
            ' The name is compared first, with ordinal, case-sensitive String.Equals; the
            ' attribute is compared only when the names match. The argument must not be Nothing.
            If Me.BoxName.Equals(.BoxName) = False Then Return False
            If Me.BoxAttribute.Equals(.BoxAttribute) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
