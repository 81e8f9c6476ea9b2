' Pairs a box name string with a CBoxAttribute and gives both a deep Copy and a field-by-field
' Equals, which CBoxInfo uses to duplicate and compare its ComInf part. The attribute's own Copy
' and Equals handle the nested work.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Namespace Box
    ''' <summary>
    ''' Boxの情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.Box")> _
    Public Class CCommonBoxInf

        '''<summary>Box名(ローマ字半角50文字まで)</summary>
        Private myBoxName As String = ""
        '''<summary>Boxの属性</summary>
        Private myBoxAttribute As CBoxAttribute = New CBoxAttribute()

        '''<summary>Box名(ローマ字半角50文字まで)</summary>
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property

        '''<summary>Boxの属性</summary>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property

        '''<summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>クローン結果</returns>
        Public Function Copy() As CCommonBoxInf
            Dim objInfo As New CCommonBoxInf
            With objInfo
                .BoxName = Me.BoxName
                ' The attribute is duplicated through its own Copy, so the result does not share
                ' it with this instance. A Nothing attribute makes this line throw.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With 'objInfo
            Return (objInfo)
        End Function

        '''<summary>
        ''' 等価比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価、False:不一致</returns>
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' objInfo must not be Nothing. The name is compared ordinally and case-sensitively
            ' before the attribute is checked.
            With objInfo
                If Me.BoxName.Equals(.BoxName) = False Then Return (False)
                If Me.BoxAttribute.Equals(.BoxAttribute) = False Then Return (False)
            End With 'objInfo
            Return (True)
        End Function
    End Class

End Namespace
