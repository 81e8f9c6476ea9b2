' Holds a resend setting as an Enable string, which starts as "False", and a keep-time string,
' which starts empty. Copy assigns both to a new instance. Equals compares Enable and then
' KeepTime ordinally, and returns False at the first difference.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    Public Class CResend
        Private myEnable As String = "False"
        ' 利用
        Private myKeepTime As String = ""
        ' 保管時間
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' KeepTime is free text with no parsing or range check here, so "10" and "010" compare
        ''' unequal.
        ''' </summary>
        Public Property KeepTime() As String
            Get
                Return (myKeepTime)
            End Get
            Set(ByVal Value As String)
                myKeepTime = Value
            End Set
        End Property

        Public Function Copy() As CResend
            Dim objNew As New CResend       ' Create Instance

            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' My Class members copy
                .Enable = Me.Enable
                .KeepTime = Me.KeepTime
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' A Nothing argument throws NullReferenceException instead of returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CResend) As Boolean
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then Return (False)
                If (Me.KeepTime.Equals(.KeepTime) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function

    End Class

End Namespace
