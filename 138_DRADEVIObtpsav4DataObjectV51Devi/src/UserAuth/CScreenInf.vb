' A serializable screen-information record: three string fields plus a link-button list and a
' middle-server authentication object, with a deep Copy and a field-by-field Equals. XmlType puts
' it in the DataObjectV51.Device.UserAuth XML namespace so serialized data stays separate from
' same-named types elsewhere.
Namespace UserAuth

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.UserAuth")> _
     Public Class CScreenInf
        ''' <summary>
        ''' The string fields start as "" rather than Nothing, so Equals can call .Equals on them
        ''' without a null check unless a caller assigns Nothing through a setter.
        ''' </summary>
        Private myID As String = ""
        Public Property ID() As String
            Get
                Return (myID)
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property
        Private myMessage As String = ""
        Public Property Message() As String
            Get
                Return (myMessage)
            End Get
            Set(ByVal Value As String)
                myMessage = Value
            End Set
        End Property
        Private myType As String = ""
        Public Property Type() As String
            Get
                Return (myType)
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Private myLinkButtonList As New Parameter.CLinkButtonList()
        ''' <summary>
        ''' LinkButtonList
        ''' </summary>
        Public Property LinkButtonList() As Parameter.CLinkButtonList
            Get
                Return (myLinkButtonList)
            End Get
            Set(ByVal Value As Parameter.CLinkButtonList)
                myLinkButtonList = Value
            End Set
        End Property

        Private myAutheintication As New Parameter.CMiddleServerAuthentication()
        ''' <summary>
        ''' Autheintication
        ''' </summary>
        Public Property Autheintication() As Parameter.CMiddleServerAuthentication
            Get
                Return (myAutheintication)
            End Get
            Set(ByVal Value As Parameter.CMiddleServerAuthentication)
                myAutheintication = Value
            End Set
        End Property

        ''' <summary>
        ''' Create Copy
        ''' </summary>
        Public Function Copy() As CScreenInf

            ' The strings are assigned directly, but both nested objects go through their own
            ' Copy, so editing the result's lists does not reach this instance.
            Dim objInfo As New CScreenInf()

            With objInfo
                .ID = ID
                .Message = Message
                .Type = Type
                .LinkButtonList = LinkButtonList.Copy
                .Autheintication = Autheintication.Copy
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            With objInfo

                ' Comparison stops at the first differing field. Because Me.ID.Equals is called on
                ' this instance's value, each string property here must be non-Nothing or the call
                ' throws.
                If (Not Me.ID.Equals(.ID)) Then Return (False)
                If (Not Me.Message.Equals(.Message)) Then Return (False)
                If (Not Me.Type.Equals(.Type)) Then Return (False)
                If (Not Me.LinkButtonList.Equals(.LinkButtonList)) Then Return (False)
                If (Not Me.Autheintication.Equals(.Autheintication)) Then Return (False)

                Return True
            End With
        End Function

    End Class
End Namespace
