' Holds an X and Y resolution pair as unparsed strings, with a value copy and an ordinal
' comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonResolution
        ''' <summary>
        ''' Both start as "", and values such as "600" are neither converted nor range-checked here.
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
        Public Function Copy() As CCommonResolution
            Dim objCopyInstance As CCommonResolution = New CCommonResolution()
            With objCopyInstance
                .X = Me.X
                .Y = Me.Y
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' X is checked before Y and the first mismatch returns False, so "600" and "0600" differ;
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonResolution) As Boolean
            Dim objOtherInstance As CCommonResolution = objInfo
            If Me.X.Equals(objOtherInstance.X) = False Then Return False
            If Me.Y.Equals(objOtherInstance.Y) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
