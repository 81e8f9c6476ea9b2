' Holds a version entry as two text values, Name and Code, both starting empty. Copy returns an
' independent duplicate, and Equals compares the two values field by field. The XmlType attribute
' makes it serialize under the type name Version.
Option Explicit On
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    <XmlType(TypeName:="Version")> _
    Public Class CVersion

        Private myName As String       ' Name
        Private myCode As String       ' Code

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property Code() As String
            Get
                Return Me.myCode
            End Get
            Set(ByVal Value As String)
                Me.myCode = Value
            End Set
        End Property

        Public Sub New()
            Me.myName = ""
            Me.myCode = ""
        End Sub

        Public Function Copy() As CVersion
            Copy = New CVersion

            With Copy
                .Name = Me.Name
                .Code = Me.Code
            End With
        End Function

        ''' <summary>
        ''' Compares Name, then Code, with ordinal, case-sensitive String.Equals and stops at the
        ''' first difference. objInfo and both of this instance's fields must not be Nothing, or the
        ''' call throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean
            With objInfo
                If Not (Me.Name.Equals(.Name) = True) Then Return False
                If Not (Me.Code.Equals(.Code) = True) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
