Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' This class has no XmlType attribute, so the serializer uses the class name CPrintLimit as
    ''' its type name.
    ''' </summary>
    Public Class CPrintLimit
        ''' <summary> Index </summary>
        Private myIndex As String = ""
        ''' <summary> Address </summary>
        Private myAddress As String = ""

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CPrintLimit

            Dim objInfo As New CPrintLimit
            With objInfo
                .Index = Me.Index
                .Address = Me.Address
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Index and address are compared as text, ordinal and
        ''' case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintLimit) As Boolean

            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.Address.Equals(.Address)) Then Return False
                Return True
            End With
        End Function
    End Class
End Namespace
