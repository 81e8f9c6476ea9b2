' Holds three power-state values as plain strings, exposed as read/write properties so
' XmlSerializer can write and read them under the namespace on the class. Copy builds a separate
' instance field by field. The typed Equals compares the same three fields. Both methods must be
' extended together whenever a field is added, or copies and comparisons will quietly skip it.
Option Strict On
Option Explicit On
Option Compare Binary
Imports System.Xml.Serialization

Namespace AdminInfo.Status

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Status")> _
    Public Class CPowerStatus

#Region " フィールド "

        ''' <summary>副電源</summary>
        Private mySubPower As String = ""

        ''' <summary>節電</summary>
        Private mySleep As String = ""

        ''' <summary>省電力</summary>
        Private myLowPower As String = ""

#End Region

#Region " プロパティ "

        Public Property SubPower() As String
            Get
                Return mySubPower
            End Get
            Set(ByVal Value As String)
                mySubPower = Value
            End Set
        End Property
        Public Property Sleep() As String
            Get
                Return mySleep
            End Get
            Set(ByVal Value As String)
                mySleep = Value
            End Set
        End Property
        Public Property LowPower() As String
            Get
                Return myLowPower
            End Get
            Set(ByVal Value As String)
                myLowPower = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Strings are immutable, so assigning them across is enough: later changes to either
        ''' object never show in the other.
        ''' </summary>
        Public Function Copy() As CPowerStatus

            Dim ret As New CPowerStatus
            With ret
                .SubPower = Me.SubPower
                .Sleep = Me.Sleep
                .LowPower = Me.LowPower

            End With
            Return ret

        End Function

        ''' <summary>
        ''' String.Equals compares ordinally and case-sensitively, and the first mismatch returns
        ''' False. objInfo must not be Nothing. Neither may any property on this instance, or the
        ''' member call throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPowerStatus) As Boolean

            With objInfo
                If Not Me.SubPower.Equals(.SubPower) Then Return False
                If Not Me.Sleep.Equals(.Sleep) Then Return False
                If Not Me.LowPower.Equals(.LowPower) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
