' Holds a Min and Max pair of Long values that CTargetInf and CTriggerInf keep for their min/max
' style types, with field-by-field Copy and Equals.
Imports System

Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
Public Class CValueMinMax

    ''' <summary>
    ''' Both bounds start at 0. Nothing here checks that Min is at most Max, so any pair can be
    ''' stored and copied.
    ''' </summary>
    Private myMin As Long = 0
    Private myMax As Long = 0

    Public Property Min() As Long
        Get
            Return (myMin)
        End Get
        Set(ByVal Value As Long)
            myMin = Value
        End Set
    End Property

    Public Property Max() As Long
        Get
            Return (myMax)
        End Get
        Set(ByVal Value As Long)
            myMax = Value
        End Set
    End Property

    Public Function Copy() As CValueMinMax
        Dim [myClass] As CValueMinMax = New CValueMinMax

        With [myClass]
            .Min = Me.Min
            .Max = Me.Max
        End With

        Copy = [myClass]
    End Function

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean
        ' The ranges are equal only when both bounds match exactly. Min is checked first, so (1,5)
        ' against (2,5) returns False without looking at Max.
        With objInfo
            If (Me.Min.Equals(.Min) = False) Then
                Return (False)
            ElseIf (Me.Max.Equals(.Max) = False) Then
                Return (False)
            Else
            End If
        End With

        Equals = True

    End Function

End Class

End Namespace
