' Holds a pair of Long bounds, Min and Max, as an XML-serializable value that can be copied and
' compared field by field. Both start at 0, and no ordering between them is enforced.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CValueMinMax
        Private myMin As Long
        Private myMax As Long

        Public Property Min() As Long
            Get
                Return myMin
            End Get
            Set(ByVal Value As Long)
                myMin = Value
            End Set
        End Property

        Public Property Max() As Long
            Get
                Return myMax
            End Get
            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property

        Public Sub New()
            myMin = 0
            myMax = 0
        End Sub

        ''' <summary>
        ''' Builds a new instance through the property setters; both fields are value types, so the
        ''' copy is independent.
        ''' </summary>
        Public Function Copy() As CValueMinMax
            Dim retObj As New CValueMinMax
            With retObj
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Equal only when both Min and Max match; objInfo must not be Nothing because the With
        ''' block reads its members.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            With objInfo
                If Me.Min.Equals(.Min) = False Then
                    Return False
                End If
                If Me.Max.Equals(.Max) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
