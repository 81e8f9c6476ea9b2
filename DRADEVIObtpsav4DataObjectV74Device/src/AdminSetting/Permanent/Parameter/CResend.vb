Namespace AdminSetting.Permanent.Parameter

#Region " Class CResend "

    Public Class CResend

#Region " Members "

        Private myEnable As String
        Private myKeepTime As String

#End Region

#Region " Constructor "

        Public Sub New()
            ' Enable starts as the text "False" and KeepTime empty; KeepTime is never parsed here,
            ' so "" and "0" differ under Equals.
            myEnable = "False"
            myKeepTime = ""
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

        Public Property KeepTime() As String
            Get
                Return Me.myKeepTime
            End Get
            Set(ByVal Value As String)
                Me.myKeepTime = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        Public Function Copy() As CResend
            Dim objCopy As New CResend

            With objCopy
                .Enable = Me.Enable
                .KeepTime = Me.KeepTime
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' objInfo must not be Nothing; both fields compare ordinally and case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CResend) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not KeepTime.Equals(.KeepTime) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
