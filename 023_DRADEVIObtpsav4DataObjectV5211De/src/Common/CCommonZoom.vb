' Holds X and Y zoom values as unparsed strings, with a value copy and an ordinal comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonZoom
        ''' <summary>
        ''' Both start as "" and are never converted, so "100" and "100.0" stay different values.
        ''' </summary>
        Private myX As String = ""
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        Private myY As String = ""
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
        ''' <summary>
        ''' A member-wise copy is enough because both fields are immutable strings.
        ''' </summary>
        Public Function Copy() As CCommonZoom
            Dim objCopyInstance As CCommonZoom = New CCommonZoom()
            With objCopyInstance
                .X = Me.X
                .Y = Me.Y
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' X is compared before Y and the first mismatch returns False; objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonZoom) As Boolean
            Dim objOtherInstance As CCommonZoom = objInfo
            If Me.X.Equals(objOtherInstance.X) = False Then Return False
            If Me.Y.Equals(objOtherInstance.Y) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
