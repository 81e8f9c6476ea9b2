' Holds a track mode as one of four string constants and exposes a Boolean view of whether it is
' the user-authentication mode. Copy and Equals work on the single TrackType string. The
' XML-ignored IsWithUserAuthentication property reads and writes that same string rather than a
' separate field.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Track mode
    ''' </summary>
    <System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CTrackMode

#Region " Const "

        ''' <summary>
        ''' TrackType (None)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrackType_None As String = "None"
        ''' <summary>
        '''  TrackType (AccountPassword)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrackType_AccountPassword As String = "AccountPassword"
        ''' <summary>
        ''' TrackType (Password)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrackType_Password As String = "Password"
        ''' <summary>
        ''' TrackType (OnWithUserAuthentication)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrackType_OnWithUserAuthentication As String = "OnWithUserAuthentication"

#End Region

        ''' <summary>
        ''' Starts as "", which matches none of the constants, so a new instance reports
        ''' IsWithUserAuthentication as False.
        ''' </summary>
        Private myTrackType As String = ""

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


        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CTrackMode
            'Instance
            Dim newObj As New CTrackMode

            Dim work As CTrackMode = newObj
            With work
                .TrackType = Me.TrackType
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
        Public Function Equals(ByVal objInfo As CTrackMode) As Boolean

            Dim master As CTrackMode = objInfo
            ' objInfo must be an instance; the comparison is case-sensitive and ordinal.
            If Me.TrackType.Equals(master.TrackType) = False Then
                Equals = False
            Else
                master = Nothing
                Equals = True
            End If
        End Function

#Region " Reference method "

        ''' <summary>
        '''  TrackType (True / False)
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWithUserAuthentication() As Boolean
            Get
                ' Only an exact match with "OnWithUserAuthentication" gives True; "None",
                ' "Password", "AccountPassword" and "" all give False.
                If myTrackType = TrackType_OnWithUserAuthentication Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myTrackType = TrackType_OnWithUserAuthentication
                Else
                    ' Setting False always writes "AccountPassword", so the Boolean view does not
                    ' keep the other modes. TrackType "Password" set to False becomes
                    ' "AccountPassword", and so does "None".
                    myTrackType = TrackType_AccountPassword
                End If
            End Set
        End Property

#End Region
    End Class

End Namespace
