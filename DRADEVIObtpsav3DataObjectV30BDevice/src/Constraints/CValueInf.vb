' Wraps one CTargetValue as an item of CValueList, giving each list entry its own XML element
' type. Copy and Equals pass straight through to the wrapped value.
Imports System

Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
Public Class CValueInf

    ''' <summary>
    ''' Created together with the object, so a new item copies and compares as an empty string
    ''' value.
    ''' </summary>
    Private myTargetValue As CTargetValue = New CTargetValue

    Public Property TargetValue() As CTargetValue
        Get
            Return (myTargetValue)
        End Get
        Set(ByVal Value As CTargetValue)
            myTargetValue = Value
        End Set
    End Property

    Public Function Copy() As CValueInf
        Dim [myClass] As CValueInf = New CValueInf

        With [myClass]
            ' Rebuilds the inner CTargetValue, so the copy holds no reference into this item.
            .TargetValue = Me.TargetValue.Copy()
        End With

        Copy = [myClass]
    End Function

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CValueInf) As Boolean
        With objInfo
            If (Me.TargetValue.Equals(.TargetValue) = False) Then
                Return (False)
            Else
            End If
        End With

        Equals = True

    End Function

End Class

End Namespace
