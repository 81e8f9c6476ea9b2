' Holds a major and minor version pair as strings, with a value copy and a field-by-field
' comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonVersion
        Private myMajor As String = ""
        Public Property Major() As String
            Get
                Return myMajor
            End Get
            Set(ByVal Value As String)
                myMajor = Value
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
        ''' Strings are immutable, so copying the references gives a fully independent instance.
        ''' </summary>
        Public Function Copy() As CCommonVersion
            Dim objCopyInstance As CCommonVersion = New CCommonVersion()
            With objCopyInstance
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Ordinal comparison that stops at the first mismatch, so Major "1" and "01" differ;
        ''' objInfo must not be Nothing, as its fields are read without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonVersion) As Boolean
            Dim objOtherInstance As CCommonVersion = objInfo
            If Me.Major.Equals(objOtherInstance.Major) = False Then Return False
            If Me.Minor.Equals(objOtherInstance.Minor) = False Then Return False
            Return True
        End Function

    End Class
End Namespace
