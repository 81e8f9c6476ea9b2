' Holds a summer-time configuration: an enable flag, a Value string and a nested
' CSummerTimeSetting, with a deep copy and a field-by-field comparison. Copy and Equals hand the
' nested part down to CSummerTimeSetting, which hands its start and end parts on to
' CSummerTimeDetail, so one call clones or compares the whole tree.
Imports System

Namespace AdminSetting.Permanent.Parameter

    Public Class CSummerTime
        ''' <summary>
        ''' Enable is kept as text with the default "False". Equals compares it ordinally, so
        ''' "false" and "False" are unequal.
        ''' </summary>
        Private myEnable As String = "False"
        Private myValue As String = ""
        Private mySummerTimeSetting As New CSummerTimeSetting
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
        Public Property SummerTimeSetting() As CSummerTimeSetting
            Get
                Return mySummerTimeSetting
            End Get
            Set(ByVal Value As CSummerTimeSetting)
                mySummerTimeSetting = Value
            End Set
        End Property

        Public Function Copy() As CSummerTime
            Dim Ret As New CSummerTime
            With Ret
                .Enable = Enable
                .Value = Value
                ' The nested setting is cloned through its own Copy, so the new object shares no
                ' mutable part with this instance.
                .SummerTimeSetting = SummerTimeSetting.Copy
            End With
            Return Ret
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing. The fields are checked in order, and the first mismatch
        ''' returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSummerTime) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                Return False
                End If
                If Not Value.Equals(.Value) Then
                Return False
                End If
                If Not SummerTimeSetting.Equals(.SummerTimeSetting) Then
                Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
