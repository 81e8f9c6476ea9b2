' Holds one screen's data: three strings (ID, message and type), a link-button list, and an
' authentication object of type CMiddleServerAuthentication. Copy assigns the strings and calls
' Copy on the two nested objects. Equals compares all five members in declaration order and
' returns False at the first difference.
Option Strict On
Option Explicit On 


Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' Uses the same XML namespace as CMiddleServerInf, which holds one of these.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.UserAuth")> _
    Public Class CScreenInf
        ''' <summary>
        ''' ¯ÊqID
        ''' </summary>
        ''' <remarks></remarks>
        Private myID As String = ""
        ''' <summary>
        ''' bZ[W
        ''' </summary>
        ''' <remarks></remarks>
        Private myMessage As String = ""
        ''' <summary>
        ''' ÀÐç
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String = ""
        ''' <summary>
        ''' ÏÉûè
        ''' </summary>
        ''' <remarks></remarks>
        Private myLinkButtonList As CLinkButtonList = New CLinkButtonList()
        ''' <summary>
        ''' FØ
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutheintication As CMiddleServerAuthentication = New CMiddleServerAuthentication()

#Region " Public Member Functions "

        ''' <summary>
        ''' ¯ÊqIDI
        ''' </summary>
        ''' <value>¯ÊqID</value>
        ''' <returns>¯ÊqID</returns>
        ''' <remarks></remarks>
        Public Property ID() As String
            Get
                Return Me.myID
            End Get
            Set(ByVal value As String)
                Me.myID = value
            End Set
        End Property

        ''' <summary>
        ''' bZ[WI
        ''' </summary>
        ''' <value>bZ[W</value>
        ''' <returns>bZ[WI</returns>
        ''' <remarks></remarks>
        Public Property Message() As String
            Get
                Return Me.myMessage
            End Get
            Set(ByVal value As String)
                Me.myMessage = value
            End Set
        End Property

        ''' <summary>
        ''' ÀÐçI
        ''' </summary>
        ''' <value>ÀÐç</value>
        ''' <returns>ÀÐçI</returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>
        ''' ÏÉûèI
        ''' </summary>
        ''' <value>ÏÉûè</value>
        ''' <returns>ÏÉûèI</returns>
        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return Me.myLinkButtonList
            End Get
            Set(ByVal value As CLinkButtonList)
                Me.myLinkButtonList = value
            End Set
        End Property

        ''' <summary>
        ''' FØ
        ''' </summary>
        ''' <value>FØ</value>
        ''' <returns>FØ</returns>
        ''' <remarks></remarks>
        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                ' The property keeps the spelling Autheintication. XmlSerializer uses that name as
                ' the element name, so renaming the property changes the XML it reads and writes.
                Return Me.myAutheintication
            End Get
            Set(ByVal value As CMiddleServerAuthentication)
                Me.myAutheintication = value
            End Set
        End Property

        ''' <summary>
        ''' ÇîõÇ¶Ç˚R}hÃÉPbg
        ''' </summary>
        ''' <returns>ÇîõÇ¶Ç˚R}hÃÉPbg</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            'Ç¶Ç·ÈÃCX^XÂÅ
            Dim mySelf As CScreenInf = New CScreenInf()

            'eÉoÃÉRs[è
            With mySelf
                ' The three strings are immutable, so plain assignment gives the copy independent
                ' values.
                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                ' The two nested objects go through their own Copy methods, so the copy does not
                ' share them with this instance.
                .LinkButtonList = Me.LinkButtonList.Copy()
                .Autheintication = Me.Autheintication.Copy()
            End With

            'êçœf[^ÇÒÑüÂÅ
            Return mySelf
        End Function

        ''' <summary>
        ''' f[^êr
        ''' </summary>
        ''' <param name="objInfo">ÈR}hf[^</param>
        ''' <returns>
        ''' <c>True</c>: ÈR}hÌÅµf[^èA
        ''' <c>False</c>: ÈíÆRs[Ädf[^è
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            Dim myItem As CScreenInf

            myItem = objInfo

            With myItem
                ' The comparisons are ordinal and case-sensitive, so IDs "a" and "A" differ.
                If Me.ID.Equals(.ID) = False Then
                    Return False
                End If
                If Me.Message.Equals(.Message) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                ' List equality is delegated to CLinkButtonList.Equals, and the authentication
                ' object is compared by its own Equals on the next check.
                If Me.LinkButtonList.Equals(.LinkButtonList) = False Then
                    Return False
                End If
                If Me.Autheintication.Equals(.Autheintication) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
