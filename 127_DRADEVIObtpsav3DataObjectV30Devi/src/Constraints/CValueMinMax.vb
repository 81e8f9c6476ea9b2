' Holds a Long range as two independent bounds, Min and Max, both 0 by default. Copy assigns both
' into a new instance, and Equals requires both to match.
Imports System
Imports System.Xml.Serialization

Namespace Constraints

    ''' <summary>最大最小値</summary>
    <XmlType(Namespace:="DataObjectV30.Device.Constraints")> _
    Public Class CValueMinMax

        ''' <summary>
        ''' Nothing here keeps Min at or below Max. Any pair of Long values is stored as given.
        ''' </summary>
        Private myMin As Long = 0
        ''' <summary>最小値</summary>
        Public Property Min() As Long
            Get
                Return myMin
            End Get

            Set(ByVal Value As Long)
                myMin = Value
            End Set
        End Property

        Private myMax As Long = 0
        ''' <summary>最大値</summary>
        Public Property Max() As Long
            Get
                Return myMax
            End Get

            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property


        Public Function Copy() As CValueMinMax

            Dim copyResult As New CValueMinMax()

            With copyResult
                .Min = Me.Min
                .Max = Me.Max
            End With

            Return copyResult
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Bounds compare exactly, so (0,10) and (0,11) are unequal,
        ''' while two fresh instances at (0,0) are equal.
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
