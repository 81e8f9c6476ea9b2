' Holds a user's black-and-white send switch, limit switch and limit value, all as strings that
' start as "False", "False" and "". Copy moves the three strings into a new instance. Equals
' checks them in that order with case-sensitive string equality and stops at the first difference.
' SetDefault restores the initial values. IsSend and IsLimitOn give Boolean access to the two
' switches and are marked XmlIgnore, so XML carries only the string forms.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Bw Send settings of User.
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CUserBwSend
        Private mySend As String = CStr(False)
        ''' <summary>
        ''' Send(True, False)
        ''' </summary>
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                Me.mySend = Value
            End Set
        End Property

        Private myLimitOn As String = CStr(False)
        ''' <summary>
        ''' ON/OFF of a limit(True, False)
        ''' </summary>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                Me.myLimitOn = Value
            End Set
        End Property

        Private myLimit As String = ""
        ''' <summary>
        ''' Max Number
        ''' </summary>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                Me.myLimit = Value
            End Set
        End Property


        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CUserBwSend
            'Instance
            Dim newObj As New CUserBwSend

            Dim work As CUserBwSend = newObj
            With work
                ' Assigning the immutable strings is enough to make the copy independent of this
                ' instance.
                .Send = Me.Send
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            work = Nothing

            Copy = newObj
        End Function

        ''' <summary>
        ''' Compare
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserBwSend) As Boolean

            ' objInfo is used without a Nothing check, so it must be an instance. "False" and
            ' "false" count as different here even though both parse to the same Boolean.
            Dim master As CUserBwSend = objInfo
            If Me.Send.Equals(master.Send) = False Then
                Equals = False
            ElseIf Me.LimitOn.Equals(master.LimitOn) = False Then
                Equals = False
            ElseIf Me.Limit.Equals(master.Limit) = False Then
                Equals = False
            Else
                master = Nothing
                Equals = True
            End If
        End Function


        ''' <summary>
        ''' Set Default Value
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            'Function
            mySend = CStr(False)

            'Limit
            myLimitOn = CStr(False)

            myLimit = ""
        End Sub

#Region "Read Source"
        ''' <summary>
        ''' The read is enabled.(Not Input)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' CBool reads "True", "false" or numeric text and throws InvalidCastException for
                ' other text such as "", so Send must hold such text before this is read.
                Return CBool(mySend)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so any other casing previously stored in Send is
                ' replaced.
                mySend = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' The read is enabled.(Not Input)
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' LimitOn follows the same rule: text CBool cannot read makes this getter throw.
                Return CBool(myLimitOn)
            End Get
            Set(ByVal value As Boolean)
                myLimitOn = CStr(value)
            End Set
        End Property

#End Region

    End Class
End Namespace
