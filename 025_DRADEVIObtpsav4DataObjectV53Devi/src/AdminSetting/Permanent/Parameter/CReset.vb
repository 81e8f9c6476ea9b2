' Holds a reset setting as an Enable string, which starts as "False", and a time string, which
' starts empty. Copy assigns both to a new instance, and Equals compares them ordinally, Enable
' first.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    Public Class CReset
        Private myEnable As String = "False"
        ' 利用
        Private myTime As String = ""
        ' 時刻

        Public Property Enable() As String

            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Time is stored as text without parsing, so two spellings of one moment, such as "9:00"
        ''' and "09:00", compare unequal.
        ''' </summary>
        Public Property Time() As String

            Get
                Return (myTime)
            End Get
            Set(ByVal Value As String)
                myTime = Value
            End Set
        End Property

        Public Function Copy() As CReset
            Dim objNew As New CReset    ' Create Instance
            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' My Class members copy

                .Enable = Me.Enable
                .Time = Me.Time
            End With

            Return (objNew) ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, or reading .Enable throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReset) As Boolean
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then Return (False)
                If (Me.Time.Equals(.Time) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function

    End Class
End Namespace
