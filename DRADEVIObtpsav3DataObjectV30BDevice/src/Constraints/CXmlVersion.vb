' Holds a major and minor version pair as Integers, with a Copy and an Equals that treat the two
' numbers together as the whole value.
Imports System

Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
Public Class CXmlVersion

    ''' <summary>
    ''' Both numbers start at 0, so a fresh object reads as version 0.0. No range is enforced, and
    ''' negative numbers can be stored.
    ''' </summary>
    Private myMajor As Integer = 0
    Private myMinor As Integer = 0

    Public Property Major() As Integer
        Get
            Return (myMajor)
        End Get
        Set(ByVal Value As Integer)
            myMajor = Value
        End Set
    End Property

    Public Property Minor() As Integer
        Get
            Return (myMinor)
        End Get
        Set(ByVal Value As Integer)
            myMinor = Value
        End Set
    End Property

    Public Function Copy() As CXmlVersion
        Dim [myClass] As CXmlVersion = New CXmlVersion

        With [myClass]
            .Major = Me.Major
            .Minor = Me.Minor
        End With

        Copy = [myClass]
    End Function

    '自身というか呼び出し元と、objInfoを比較する
    Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
        ' Major is compared first, and Minor only when Major matches, so 3.0 against 3.1 returns
        ' False at Minor. Only equality is offered, with no ordering between versions.
        With objInfo
            If (Me.Major.Equals(.Major) = False) Then
                Return (False)
            ElseIf (Me.Minor.Equals(.Minor) = False) Then
                Return (False)
            Else
            End If
        End With

        Equals = True

    End Function

End Class

End Namespace
