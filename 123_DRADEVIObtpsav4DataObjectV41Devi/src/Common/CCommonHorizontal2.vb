' Holds a direction and a value as strings, like CCommonHorizontal but with no enable flag. Copy
' duplicates both by assignment and Equals compares Direction, then Value, as exact text.
Imports System

Namespace Common

    Public Class CCommonHorizontal2

#Region "Attribute"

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
                ' Within the setter, Value refers to the incoming parameter, not to this property.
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
        Public Function Copy() As CCommonHorizontal2
            ' Direct assignment copies both strings because they are immutable.
            Dim objHV41 As New CCommonHorizontal2
            With objHV41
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
        Public Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            ' objInfo must not be Nothing. Direction is compared before Value, e.g. "Right"
            ' against "Left" returns False before the values are looked at.
            With objInfo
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
