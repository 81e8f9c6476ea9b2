' Holds two strings, Index and Name, that both start as "". Copy builds a new instance with the
' same two values, and Equals compares both strings.
Option Explicit On 
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    Public Class COpenapiApplicationEntry

        Private myIndex As String = ""

        Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Private myName As String

        Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Name's field has no initializer, so this constructor is what makes Name start as "",
        ''' like Index.
        ''' </summary>
        Public Sub New()
            Name = ""
        End Sub

        Public Function Copy() As COpenapiApplicationEntry
            Dim objCopy As New COpenapiApplicationEntry

            With objCopy
                .Index = Me.Index
                .Name = Me.Name
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As COpenapiApplicationEntry) As Boolean
            With objInfo
                ' String.Equals here is ordinal and case-sensitive, so "App" and "app" differ.
                ' objInfo, Index and Name must not be Nothing, or a NullReferenceException is
                ' thrown.
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
