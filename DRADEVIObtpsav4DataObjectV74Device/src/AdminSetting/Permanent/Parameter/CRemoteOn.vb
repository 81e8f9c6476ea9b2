Namespace AdminSetting.Permanent.Parameter

#Region " Class CRemoteOn "

    Public Class CRemoteOn

#Region " Members "

        Private myEnable As String
        Private myNo As String
        Private myNoEx As String

#End Region

#Region " Constructor "

        Public Sub New()
            ' Enable is the text "False", not a Boolean; Equals compares it as a string, so
            ' "false" is a different value.
            myEnable = "False"
            myNo = ""
            myNoEx = ""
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

        Public Property [No]() As String
            Get
                Return Me.myNo
            End Get
            Set(ByVal Value As String)
                Me.myNo = Value
            End Set
        End Property

        Public Property NoEx() As String
            Get
                Return Me.myNoEx
            End Get
            Set(ByVal Value As String)
                Me.myNoEx = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        ''' <summary>
        ''' All three values are immutable strings, so the copy shares nothing mutable with the
        ''' original.
        ''' </summary>
        Public Function Copy() As CRemoteOn
            Dim objCopy As New CRemoteOn

            With objCopy
                .Enable = Me.Enable
                .No = Me.No
                .NoEx = Me.NoEx
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' objInfo and all three fields here must be non-Nothing, or this throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRemoteOn) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not No.Equals(.No) Then Return False
                If Not NoEx.Equals(.NoEx) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
