' Holds a document's category, type and attribute as three strings, defaulting to "Functional",
' "User" and "Public", which XmlSerializer writes through the properties under the
' Address.Parameter namespace. New and SetDefault set the same defaults, Copy builds a separate
' instance with the same text, and Equals compares the three values one by one.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 文書の属性クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CBoxAttribute

#Region "Fields"
        ''' <summary>クイック機能 カテゴリ</summary>
        Private myCategory As String
        ''' <summary>クイック機能 文書タイプ</summary>
        Private myType As String
        ''' <summary>クイック機能 文書属性</summary>
        Private myAttribute As String
#End Region

#Region " Propery "
        Public Property Category() As String
            Get
                Return myCategory
            End Get
            Set(ByVal Value As String)
                myCategory = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Attribute() As String
            Get
                Return myAttribute
            End Get
            Set(ByVal Value As String)
                myAttribute = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' These literals are repeated in SetDefault. A change to one default has to be made in
        ''' both places, or a reset object will no longer equal a new one.
        ''' </summary>
        Public Sub New()
            myCategory = "Functional"
            myType = "User"
            myAttribute = "Public"
        End Sub
#End Region

#Region " Method "
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製されたCBoxAttributeオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxAttribute
            ' New fills in the defaults first, and each is then overwritten with this instance's
            ' text.
            Dim objInfo As New CBoxAttribute

            With objInfo
                .Category = Me.Category
                .Type = Me.Type
                .Attribute = Me.Attribute
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象のCBoxAttributeオブジェクト</param>
        ''' <returns>True：一致、False：不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            ' Ordinal, case-sensitive comparison that stops at the first difference, so Attribute
            ' "public" does not match the default "Public". objInfo must not be Nothing because
            ' its members are read without a check.
            With objInfo
                If Not Me.Category.Equals(.Category) Then
                    Return False
                End If

                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                If Not Me.Attribute.Equals(.Attribute) Then
                    Return False
                End If

            End With

            Return True
        End Function
        Public Sub SetDefault()
            myCategory = "Functional"
            myType = "User"
            myAttribute = "Public"
        End Sub
#End Region

    End Class
End Namespace
