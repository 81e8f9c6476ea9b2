' Holds a direction and value string pair, without the enable field that CCommonVertical has, with
' a value copy and an ordinal comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonVertical2
        ''' <summary>
        ''' Both fields start as "" and are not validated.
        ''' </summary>
        Private myDirection As String = ""
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter parameter is named Val because Value is the property's own name.
        ''' </summary>
        Private myValue As String = ""
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Val As String)
                myValue = Val
            End Set
        End Property
        Public Function Copy() As CCommonVertical2
            Dim objCopyInstance As CCommonVertical2 = New CCommonVertical2()
            With objCopyInstance
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Direction is compared before Value and the first mismatch returns False; objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonVertical2) As Boolean
            Dim objOtherInstance As CCommonVertical2 = objInfo
            If Me.Direction.Equals(objOtherInstance.Direction) = False Then Return False
            If Me.Value.Equals(objOtherInstance.Value) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
