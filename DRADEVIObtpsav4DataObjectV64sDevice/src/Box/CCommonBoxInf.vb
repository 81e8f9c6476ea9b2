' Holds one box's name and attribute object as an XML-serializable data object, with deep copying
' and member-by-member comparison. The parameterless constructor gives both members non-null
' defaults, so an instance built by the XML serializer or by Copy starts with a usable attribute
' object. Copy and Equals walk the same two members in the same order, so an added field has to be
' handled in both for a copy to stay equal to its source.
Namespace Box
    ''' <summary>
    ''' 共通ボックス情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
    Public Class CCommonBoxInf

#Region " Field Definitions "
        ''' <summary>ボックス名</summary>
        Private myBoxName As String
        ''' <summary>ボックス属性</summary>
        Private myBoxAttribute As CBoxAttribute
#End Region

#Region " Property Definitions "
        ''' <summary>
        ''' ボックス名を返す
        ''' </summary>
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス属性を返す
        ''' </summary>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property
#End Region

#Region " Constructor Definitions "
        ''' <summary>
        ''' XmlSerializer creates the instance through this public parameterless constructor and
        ''' then assigns only the properties it finds in the XML, so any member absent from the XML
        ''' keeps the default set here.
        ''' </summary>
        Public Sub New()
            'Called by Deserialize() Method.
            myBoxName = String.Empty
            myBoxAttribute = New CBoxAttribute
        End Sub

#End Region

#Region " Method Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのコピーを生成するMethod.
        '	</Summary>
        '	<Remarks>
        '		本インスタンスのコピーを生成する.
        '	</Remarks>
        '	<Returns>
        '		生成されたコピーインスタンスを返す.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Copy() As CCommonBoxInf

            'generate copy instance
            Dim objInfo As New CCommonBoxInf

            'copy properties
            With objInfo
                .BoxName = Me.BoxName
                ' The attribute goes through its own Copy so the new instance does not share one
                ' CBoxAttribute object with the source; the name string can be shared because .NET
                ' strings are immutable.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With

            'return generated instance
            Return objInfo
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのメンバーが指定されたインスタンスのメンバーと一致するか判定する.
        '	</Summary>
        '	<Param name="objInfo">CCommonBoxInf</Param>
        '	<Remarks>
        '		全てのメンバーの値に対して一致判定を行う.
        '	</Remarks>
        '	<Returns>
        '		within Boolean 一致した場合 true,一致しない場合 false.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            With objInfo

                ' String.Equals compares ordinally and case-sensitively, so "Inbox" against
                ' "inbox" returns False here before the attribute is examined.
                If Me.BoxName.Equals(.BoxName) = False Then Return False
                ' Attribute comparison is delegated to CBoxAttribute's Equals.
                If Me.BoxAttribute.Equals(.BoxAttribute) = False Then Return False

            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
