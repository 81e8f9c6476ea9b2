' Holds a version as two strings, Maior and Minor, with a value copy and an ordinal comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonWsdlVersion
        ''' <summary>
        ''' XmlSerializer uses the property name Maior as the element name by default, so renaming
        ''' the property changes the XML it reads and writes.
        ''' </summary>
        Private myMaior As String = ""
        Public Property Maior() As String
            Get
                Return myMaior
            End Get
            Set(ByVal Value As String)
                myMaior = Value
            End Set
        End Property
        Private myMinor As String = ""
        Public Property Minor() As String
            Get
                Return myMinor
            End Get
            Set(ByVal Value As String)
                myMinor = Value
            End Set
        End Property

        ''' <summary>
        ''' Both fields are immutable strings, so a member-wise copy is independent.
        ''' </summary>
        Public Function Copy() As CCommonWsdlVersion
            Dim objCopyInstance As CCommonWsdlVersion = New CCommonWsdlVersion()
            With objCopyInstance
                .Maior = Me.Maior
                .Minor = Me.Minor
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Maior is compared before Minor and the first mismatch returns False; objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonWsdlVersion) As Boolean
            Dim objOtherInstance As CCommonWsdlVersion = objInfo
            If Me.Maior.Equals(objOtherInstance.Maior) = False Then Return False
            If Me.Minor.Equals(objOtherInstance.Minor) = False Then Return False
            Return True
        End Function

    End Class
End Namespace
