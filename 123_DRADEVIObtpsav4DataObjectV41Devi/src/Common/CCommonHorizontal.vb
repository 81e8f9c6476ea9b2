' Holds an enable flag, a direction and a value as strings, with Copy and Equals. All three start
' empty, are copied by assignment and are compared in the order Enable, Direction, Value with
' ordinal String.Equals.
Imports System

Namespace Common

    Public Class CCommonHorizontal

#Region "Attribute"

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        ''' Direction
        ''' </summary>
        Private myDirection As String = ""

        ''' <summary>
        ''' Value
        ''' </summary>
        Private myValue As String = ""

#End Region

#Region "Properties"

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Direction
        ''' </summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' Value
        ''' </summary>
        Public Property Value() As String
            Get
                ' The property is named Value like the setter's parameter. Inside Set, Value means
                ' the parameter, so myValue = Value stores the incoming string.
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CCommonHorizontal
            ' Assignment suffices for all three fields because strings are immutable.
            Dim objHV41 As New CCommonHorizontal
            With objHV41
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Copy = objHV41
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            ' objInfo must not be Nothing; the first mismatching field returns False, and
            ' comparisons are exact text, so Direction "Left" differs from "left".
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.Direction.Equals(.Direction) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.Value.Equals(.Value) = False Then
                    Equals = False
                    Exit Function
                End If

            End With
            Equals = True
        End Function
#End Region

    End Class

End Namespace
