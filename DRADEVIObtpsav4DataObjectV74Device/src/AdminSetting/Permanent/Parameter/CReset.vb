Namespace AdminSetting.Permanent.Parameter

#Region " Class CReset "

    Public Class CReset

#Region " Members "

        Private myEnable As String
        Private myTime As String

#End Region

#Region " Constructor "

        Public Sub New()
            ' Enable starts as the text "False" and Time empty; Time is kept as text, so "" and
            ' "0" compare unequal.
            myEnable = "False"
            myTime = ""
        End Sub

#End Region

#Region " Properties "

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Time() As String
            Get
                Return Me.myTime
            End Get
            Set(ByVal Value As String)
                Me.myTime = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        Public Function Copy() As CReset
            Dim objCopy As New CReset

            With objCopy
                .Enable = Me.Enable
                .Time = Me.Time
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' objInfo must not be Nothing; both fields compare ordinally and case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReset) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Time.Equals(.Time) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
