' Holds an X and Y size pair as unparsed strings, with a value copy and an ordinal comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonSize
        ''' <summary>
        ''' Both start as "" and carry no unit or range check, so callers decide what they mean.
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
        Public Function Copy() As CCommonSize
            Dim objCopyInstance As CCommonSize = New CCommonSize()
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
        Public Function Equals(ByVal objInfo As CCommonSize) As Boolean
            Dim objOtherInstance As CCommonSize = objInfo
            If Me.X.Equals(objOtherInstance.X) = False Then Return False
            If Me.Y.Equals(objOtherInstance.Y) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
