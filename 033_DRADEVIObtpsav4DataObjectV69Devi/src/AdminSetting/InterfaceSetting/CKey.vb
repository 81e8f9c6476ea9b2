' Holds one key entry as four strings: index, type, length and the key text exposed as StringInfo.
' Fields start as empty strings, and Copy copies all four into a new instance. Equals compares
' them in order with ordinal, case-sensitive matching and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CKey

        Private myIndex As String
        Private myType As String
        Private myLength As String
        Private myString As String

        '[R/W]Index
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property
        '[R/W]Type
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property
        '[R/W]Length
        Public Property Length() As String
            Get
                Return Me.myLength
            End Get
            Set(ByVal value As String)
                Me.myLength = value
            End Set
        End Property
        '[R/W]String
        Public Property StringInfo() As String
            Get
                ' The field myString is read and written through StringInfo, so StringInfo is the
                ' public name the XML serializer sees.
                Return Me.myString
            End Get
            Set(ByVal value As String)
                Me.myString = value
            End Set
        End Property

        ''' <summary>
        ''' Starting with empty strings lets Equals call String.Equals on all four fields of a new
        ''' key.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            myType = ""
            myLength = ""
            myString = ""
        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CKey

            Dim objNewInstance As New CKey
            With objNewInstance
                ' Index and Length are strings, so they are copied as text with no parsing of
                ' numbers.
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
            With objInfo
                ' Index is compared as text, so "1" and "01" are different keys.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Length.Equals(.Length) Then Return False
                If Not Me.StringInfo.Equals(.StringInfo) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
