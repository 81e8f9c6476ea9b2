' Holds a vertical adjustment as enable, direction and value strings, with a value copy and an
' ordinal field comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonVertical
        ''' <summary>
        ''' All three fields start as "", so a new instance compares equal to any other new
        ''' instance.
        ''' </summary>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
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
        ''' The setter names its parameter Val because Value is already the property's own name.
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
        ''' <summary>
        ''' Every field is an immutable string, so copying the references yields an independent
        ''' object.
        ''' </summary>
        Public Function Copy() As CCommonVertical
            Dim objCopyInstance As CCommonVertical = New CCommonVertical()
            With objCopyInstance
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Enable, Direction and Value are compared in that order and the first mismatch returns
        ''' False; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonVertical) As Boolean
            Dim objOtherInstance As CCommonVertical = objInfo
            If Me.Enable.Equals(objOtherInstance.Enable) = False Then Return False
            If Me.Direction.Equals(objOtherInstance.Direction) = False Then Return False
            If Me.Value.Equals(objOtherInstance.Value) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
