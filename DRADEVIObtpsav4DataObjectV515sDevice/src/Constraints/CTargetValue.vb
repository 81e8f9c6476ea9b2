' Wraps one string value for XML serialization. The constructor sets it to "" so Equals can call
' String.Equals on it, and Copy assigns the same immutable string to a new instance. Equals is
' ordinal and case-sensitive, so "On" and "on" differ.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CTargetValue
        Private myValue As String

        ''' <exclude/>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Sub New()
            myValue = ""
        End Sub

        Public Function Copy() As CTargetValue
            Dim retObj As New CTargetValue
            With retObj
                .Value = Me.Value
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither may this instance's Value.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTargetValue) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
