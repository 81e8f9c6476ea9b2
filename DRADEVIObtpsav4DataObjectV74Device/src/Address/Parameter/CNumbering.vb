' Holds six numbering settings, all as strings that start empty, and supplies Copy and a
' field-wise Equals. Nothing here checks or converts the values; Enable and Only1stPage are stored
' and compared as plain text, like the other settings.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CNumbering
        ''' <summary>
        ''' Each field is set to an empty string in the constructor, and Equals relies on this
        ''' because it calls String.Equals on every field of the current object.
        ''' </summary>
        Private myEnable As String
        Private myOnly1stPage As String
        Private myStartDocument As String
        Private myType As String
        Private myDensity As String
        Private myColor As String

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Only1stPage() As String
            Get
                Return Me.myOnly1stPage
            End Get
            Set(ByVal Value As String)
                Me.myOnly1stPage = Value
            End Set
        End Property

        Public Property StartDocument() As String
            Get
                Return Me.myStartDocument
            End Get
            Set(ByVal Value As String)
                Me.myStartDocument = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Density() As String
            Get
                Return Me.myDensity
            End Get
            Set(ByVal Value As String)
                Me.myDensity = Value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal Value As String)
                Me.myColor = Value
            End Set
        End Property

        Public Sub New()
            ' With empty strings as defaults, two new instances compare equal, and a deserialized
            ' instance keeps "" for any element absent from the XML.
            Me.myEnable = ""
            Me.myOnly1stPage = ""
            Me.myStartDocument = ""
            Me.myType = ""
            Me.myDensity = ""
            Me.myColor = ""
        End Sub

        Public Function Copy() As CNumbering
            Dim objInfo As New CNumbering
            ' All six fields are immutable strings, so the copy shares no mutable state with the
            ' source.
            With objInfo
                .Enable = Me.Enable
                .Only1stPage = Me.Only1stPage
                .StartDocument = Me.StartDocument
                .Type = Me.Type
                .Density = Me.Density
                .Color = Me.Color
            End With
            Return objInfo
        End Function

#Region " Equals "
        Public Overloads Function Equals(ByVal objInfo As CNumbering) As Boolean
            With objInfo
                ' The six fields are compared in declaration order with ordinal, case-sensitive
                ' String.Equals, returning False at the first mismatch. For example, a Density of
                ' "1" against "01" returns False without checking Color. objInfo must not be
                ' Nothing.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Only1stPage.Equals(.Only1stPage) Then Return False
                If Not Me.StartDocument.Equals(.StartDocument) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Density.Equals(.Density) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class

End Namespace
