Namespace AdminSetting.Network.Parameter
    ''' <summary>CMailFromSetting</summary>
    Public Class CMailFromSetting
        ''' <summary>Type</summary>
        Private myType As String
        ''' <summary>MailFromAddress</summary>
        Private myMailFromAddress As String

        ''' <summary>
        ''' Text values for Type. A new object starts as Sender.
        ''' </summary>
        Public Const Type_Sender As String = "Sender"
        Public Const Type_MailFromAddress As String = "MailFromAddress"

        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>MailFromAddress</summary>
        Public Property MailFromAddress() As String
            Get
                Return myMailFromAddress
            End Get
            Set(ByVal value As String)
                myMailFromAddress = value
            End Set
        End Property

        ''' <summary>Constructor</summary>
        Public Sub New()
            myType = Type_Sender
            ' The address starts empty rather than Nothing, so Equals can call String.Equals on
            ' it.
            myMailFromAddress = ""
        End Sub

        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CMailFromSetting
            Dim objNew As CMailFromSetting
            objNew = New CMailFromSetting
            With objNew
                .Type = Type
                .MailFromAddress = MailFromAddress
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CMailFromSetting) As Boolean
            ' objInfo must not be Nothing. Both fields compare ordinally, so addresses that differ
            ' only in letter case are unequal.
            Dim typData As CMailFromSetting
            typData = objInfo
            With typData
                If Type.Equals(.Type) = False Then
                    Return False
                End If
                If MailFromAddress.Equals(.MailFromAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
