' Holds one track's settings. The ID, type, name, info, password switch and password are strings.
' Print limits live in CTotalPrint, CBwPrint and CColorPrint, and a color send switch lives in
' CTrackColorSend. Copy copies the strings and calls each child's Copy. Equals compares all ten
' members in declaration order and returns False at the first difference. SetDefault resets the
' strings and then calls SetDefault on the existing child objects. DispTrackID formats a numeric
' ID for display and is excluded from XML.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Track information setting
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CTrackSetting
        Private myTrackID As String = ""
        ''' <summary>
        ''' TrackID
        ''' </summary>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                Me.myTrackID = Value
            End Set
        End Property

        ''' <summary>
        ''' A new instance starts with "Private", but SetDefault writes "" here. A reset object and
        ''' a freshly constructed one therefore differ in TrackType, and Equals between them returns
        ''' False.
        ''' </summary>
        Private myTrackType As String = "Private"
        ''' <summary>
        ''' TrackType
        ''' </summary>
        Public Property TrackType() As String
            Get
                Return myTrackType
            End Get
            Set(ByVal Value As String)
                Me.myTrackType = Value
            End Set
        End Property

        Private myTrackName As String = ""
        ''' <summary>
        ''' User Name
        ''' </summary>
        Public Property TrackName() As String
            Get
                Return myTrackName
            End Get
            Set(ByVal Value As String)
                Me.myTrackName = Value
            End Set
        End Property


        Private myTrackInfo As String = ""
        ''' <summary>
        ''' TrackInfo
        ''' </summary>
        Public Property TrackInfo() As String
            Get
                Return myTrackInfo
            End Get
            Set(ByVal Value As String)
                Me.myTrackInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text: the default "True" is a string, not a Boolean, and Equals compares it
        ''' case-sensitively.
        ''' </summary>
        Private myEnableTrackPassword As String = "True"
        ''' <summary>
        ''' Enable TrackPassword 
        ''' </summary>
        Public Property EnableTrackPassword() As String
            Get
                Return myEnableTrackPassword
            End Get
            Set(ByVal Value As String)
                Me.myEnableTrackPassword = Value
            End Set
        End Property

        Private myTrackPassword As String = ""
        ''' <summary>
        ''' TrackPassword
        ''' </summary>
        Public Property TrackPassword() As String
            Get
                Return myTrackPassword
            End Get
            Set(ByVal Value As String)
                Me.myTrackPassword = Value
            End Set
        End Property

        Private myTotalPrint As CTotalPrint = New CTotalPrint
        ''' <summary>
        ''' Total setting of Print
        ''' </summary>
        Public Property TotalPrint() As CTotalPrint
            Get
                Return myTotalPrint
            End Get
            Set(ByVal Value As CTotalPrint)
                Me.myTotalPrint = Value
            End Set
        End Property
        ''' <summary>
        ''' Bw Print
        ''' </summary>
        Private myBwPrint As CBwPrint = New CBwPrint
        ''' <summary>
        ''' Bw Print
        ''' </summary>
        Public Property BwPrint() As CBwPrint
            Get
                Return myBwPrint
            End Get
            Set(ByVal Value As CBwPrint)
                Me.myBwPrint = Value
            End Set
        End Property

        Private myColorPrint As CColorPrint = New CColorPrint
        ''' <summary>
        ''' Color Print
        ''' </summary>
        Public Property ColorPrint() As CColorPrint
            Get
                Return myColorPrint
            End Get
            Set(ByVal Value As CColorPrint)
                Me.myColorPrint = Value
            End Set
        End Property


        ''' <summary>
        ''' Starts as a CTrackColorSend whose Send is "False".
        ''' </summary>
        Private myColorSend As CTrackColorSend = New CTrackColorSend
        ''' <summary>
        ''' Color Send
        ''' </summary>
        Public Property ColorSend() As CTrackColorSend
            Get
                Return myColorSend
            End Get
            Set(ByVal Value As CTrackColorSend)
                Me.myColorSend = Value
            End Set
        End Property

        ''' <summary>
        ''' Account ID Max Length
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CTrackSetting
            'Instance
            Dim newObj As New CTrackSetting

            Dim work As CTrackSetting = newObj
            With work
                ' Strings are immutable, so assigning them directly is enough for an independent
                ' copy.
                .TrackID = Me.TrackID
                .TrackType = Me.TrackType
                .TrackName = Me.TrackName
                .TrackInfo = Me.TrackInfo
                .EnableTrackPassword = Me.EnableTrackPassword
                .TrackPassword = Me.TrackPassword
                ' Children are assigned from their own Copy methods instead of by reference; how
                ' deep each copy goes is decided by those types.
                .TotalPrint = Me.TotalPrint.Copy()
                .BwPrint = Me.BwPrint.Copy()
                .ColorPrint = Me.ColorPrint.Copy()
                .ColorSend = Me.ColorSend.Copy()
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
        Public Function Equals(ByVal objInfo As CTrackSetting) As Boolean
            ' objInfo must be an instance. The string members are checked before the child
            ' objects, and the first difference returns False without touching later members.
            Dim master As CTrackSetting = objInfo
            If Not Me.TrackID.Equals(master.TrackID) Then
                Return False
            ElseIf Not Me.TrackType.Equals(master.TrackType) Then
                Return False
            ElseIf Not Me.TrackName.Equals(master.TrackName) Then
                Return False
            ElseIf Not Me.TrackInfo.Equals(master.TrackInfo) Then
                Return False
            ElseIf Not Me.EnableTrackPassword.Equals(master.EnableTrackPassword) Then
                Return False
            ElseIf Not Me.TrackPassword.Equals(master.TrackPassword) Then
                Return False
            ElseIf Not Me.TotalPrint.Equals(master.TotalPrint) Then
                Return False
            ElseIf Not Me.BwPrint.Equals(master.BwPrint) Then
                Return False
            ElseIf Not Me.ColorPrint.Equals(master.ColorPrint) Then
                Return False
            ElseIf Not Me.ColorSend.Equals(master.ColorSend) Then
                Return False
            Else
                master = Nothing
                Return True
            End If
        End Function


        ''' <summary>
        ''' Set Default Value
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            'User
            myTrackID = ""
            myTrackType = ""
            myTrackName = ""
            myTrackInfo = ""
            ' Resets to the same "True" text the field initializer uses.
            myEnableTrackPassword = "True"
            myTrackPassword = ""


            ' Children are reset in place rather than replaced, so a reference obtained earlier
            ' through TotalPrint, BwPrint, ColorPrint or ColorSend sees the reset too.
            ' CTrackCounter.SetDefault instead swaps in new lists.
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myColorSend.SetDefault()

        End Sub

#Region "Extension of Property"

        ''' <summary>
        ''' Return the sequence number being used by interface of the terminal. 
        ''' </summary>
        ''' <value></value>
        ''' <returns>Return the sequence number being used by interface of the terminal </returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispTrackID() As String
            Get
                ' IsNumeric gates the padding. "7" becomes "0007", "12345" stays "12345" because
                ' PadLeft never shortens, and non-numeric text such as "A1" or "" gives "". Signed
                ' text also passes, so "-3" becomes "00-3".
                If IsNumeric(myTrackID) Then
                    ' LENGTH_NUMBER (4) is the minimum width used here, not a cap on the ID's
                    ' length.
                    Return (myTrackID.PadLeft(LENGTH_NUMBER, "0"c))
                End If
                Return ""
            End Get
        End Property

#End Region

    End Class

End Namespace
