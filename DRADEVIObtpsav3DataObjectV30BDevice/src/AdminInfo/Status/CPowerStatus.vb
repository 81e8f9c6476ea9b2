' Holds three power-state strings, SubPower, Sleep and LowPower, as an XML-serialized data object
' under the Status namespace. Copy returns a new instance with the same strings, and the typed
' Equals reports whether all three match exactly.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Status

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Status")> _
    Public Class CPowerStatus

        Public Property SubPower() As String
            Get
                Return mysSubPower
            End Get
            Set(ByVal Value As String)
                mysSubPower = Value
            End Set
        End Property
        Public Property Sleep() As String
            Get
                Return mysSleep
            End Get
            Set(ByVal Value As String)
                mysSleep = Value
            End Set
        End Property
        Public Property LowPower() As String
            Get
                Return mysLowPower
            End Get
            Set(ByVal Value As String)
                mysLowPower = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty-string defaults keep Copy and Equals usable on a new instance. A Nothing assigned
        ''' through a setter makes Equals throw.
        ''' </summary>
        Private mysSubPower As String = ""
        Private mysSleep As String = ""
        Private mysLowPower As String = ""

        Public Sub New()

        End Sub
        Public Function Copy() As CPowerStatus
            Dim objInfo As New CPowerStatus
            With objInfo
                .SubPower = Me.SubPower
                .Sleep = Me.Sleep
                .LowPower = Me.LowPower
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' objInfo must be non-null. The comparison is ordinal and case-sensitive, and it stops at
        ''' the first field that differs.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean
            With objInfo
                ' Valueを比較する()
                If Not (Me.SubPower.Equals(.SubPower)) Then Return False
                If Not (Me.Sleep.Equals(.Sleep)) Then Return False
                If Not (Me.LowPower.Equals(.LowPower)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
