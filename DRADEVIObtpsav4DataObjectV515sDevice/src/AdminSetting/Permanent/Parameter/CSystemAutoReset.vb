' Holds three text settings, an enable flag, DefaultInfo and Time, with a clone and a field-wise
' comparison.
Imports System

Namespace AdminSetting.Permanent.Parameter

    Public Class CSystemAutoReset
        ''' <summary>
        ''' Enable defaults to "False" and the other two fields to empty strings. None of them is
        ''' parsed or checked.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' This field backs the DefaultInfo property, so code and XML that use DefaultInfo read and
        ''' write it.
        ''' </summary>
        Private myDefault As String = ""
        Private myTime As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property DefaultInfo() As String
            Get
                Return myDefault
            End Get
            Set(ByVal Value As String)
                myDefault = Value
            End Set
        End Property
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal Value As String)
                myTime = Value
            End Set
        End Property

        Public Function Copy() As CSystemAutoReset
            Dim Ret As New CSystemAutoReset
            With Ret
                .Enable = Enable
                .DefaultInfo = DefaultInfo
                .Time = Time
            End With
            Return Ret
        End Function
        ''' <summary>
        ''' Compares the three strings ordinally in order and returns False at the first difference.
        ''' For example, a Time of "9:00" and one of "09:00" are unequal. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                Return False
                End If
                If Not DefaultInfo.Equals(.DefaultInfo) Then
                Return False
                End If
                If Not Time.Equals(.Time) Then
                Return False
            End If
            End With
            Return True
        End Function


    End Class

End Namespace
