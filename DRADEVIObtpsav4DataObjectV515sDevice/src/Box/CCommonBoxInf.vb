' Holds a box name and a CBoxAttribute as one value object. It starts with an empty name and a new
' attribute, so Copy and Equals can call members on both without a Nothing check. Copy builds a
' fresh instance, and Equals compares the name first and then the attribute.
Imports System.Xml.Serialization

Namespace Box

    ''' <summary>
    ''' コモンボックス情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Box")> _
    Public Class CCommonBoxInf

        ''' <summary>
        ''' ボックス名称
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxName As String
        Public Property BoxName() As String
            Get
                BoxName = myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス属性
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttribute As CBoxAttribute
        Public Property BoxAttribute() As CBoxAttribute
            Get
                BoxAttribute = myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting with values that are not Nothing keeps BoxName.Equals and BoxAttribute.Copy
            ' usable on a new instance. If either property is later set to Nothing, Copy or Equals
            ' throws.
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute()
        End Sub

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonBoxInf
            Dim _retInst As New CCommonBoxInf
            With _retInst
                .BoxName = Me.BoxName
                ' The new instance is given the result of CBoxAttribute.Copy, not the source's own
                ' attribute reference.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' objInfo must not be Nothing, since its members are read directly. Names are compared
            ' by ordinal, case-sensitive String.Equals.
            With objInfo
                If Not Me.BoxName.Equals(.BoxName) Then Return False
                If Not Me.BoxAttribute.Equals(.BoxAttribute) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
