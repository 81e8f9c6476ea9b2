' Holds Windows network settings for XML serialization: workgroup, host and comment text; scan,
' print, WINS and SMB server child objects; and three flags. Direct hosting and SMB browsing are
' stored as On/Off text and exposed as Booleans through IsEnableDirectHosting and
' IsEnableSmbBrowsing. The general enable flag is held only through IsEnable. The constructor
' fills every field, so Copy and Equals, which call into each member without null checks, work on
' a new instance. Copy deep-copies the four child objects through their own Copy methods.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork
#Region " Field "
        Private myWorkGroup As String
        Private myHost As String
        Private myComment As String
        Private myScanFunction As CScanFunction
        Private myPrintFunction As CPrintFunction
        Private myWins As CWins
        ''' <summary>
        ''' The enable flag is a String field that is given Boolean values. VB's implicit conversion
        ''' stores the text "True" or "False" here and converts it back in IsEnable.
        ''' </summary>
        Private myEnable As String
        Private mySmbServerSetting As CSmbServerSetting
        Private myDirectHosting As String

        Private mySmbBrowsing As String

#End Region

#Region " Const "
        ''' <summary>
        ''' Stored text for DirectHosting and SmbBrowsing.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region " Property "
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
        End Property
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property
        Public Property ScanFunction() As CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As CScanFunction)
                myScanFunction = Value
            End Set
        End Property
        Public Property PrintFunction() As CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal value As CPrintFunction)
                myPrintFunction = value
            End Set
        End Property
        Public Property Wins() As CWins
            Get
                Return myWins
            End Get
            Set(ByVal Value As CWins)
                myWins = Value
            End Set
        End Property
        ''' <summary>
        ''' Like the other properties without attributes, this one is serialized under its property
        ''' name.
        ''' </summary>
        Public Property SmbServerSetting() As CSmbServerSetting
            Get
                Return mySmbServerSetting
            End Get
            Set(ByVal Value As CSmbServerSetting)
                mySmbServerSetting = Value
            End Set
        End Property
        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal Value As String)
                myDirectHosting = Value
            End Set
        End Property
        Public Property SmbBrowsing() As String
            Get
                Return mySmbBrowsing
            End Get
            Set(ByVal Value As String)
                mySmbBrowsing = Value
            End Set
        End Property
#End Region
        Public Sub New()
            Me.myWorkGroup = ""
            Me.myHost = ""
            Me.myComment = ""
            Me.myScanFunction = New CScanFunction
            Me.myPrintFunction = New CPrintFunction
            Me.myWins = New CWins
            Me.myEnable = False
            Me.mySmbServerSetting = New CSmbServerSetting
            Me.myDirectHosting = FUNC_STATUS_OFF
            Me.mySmbBrowsing = FUNC_STATUS_OFF
        End Sub

        Public Function Copy() As CWindowsNetwork
            Dim objInfo As New CWindowsNetwork

            objInfo.WorkGroup = Me.WorkGroup
            objInfo.Host = Me.Host
            objInfo.Comment = Me.Comment
            objInfo.ScanFunction = Me.ScanFunction.Copy()
            objInfo.PrintFunction = Me.PrintFunction.Copy()
            objInfo.Wins = Me.Wins.Copy()
            objInfo.SmbServerSetting = Me.SmbServerSetting.Copy()
            objInfo.DirectHosting = Me.DirectHosting
            objInfo.SmbBrowsing = Me.SmbBrowsing
            ' The enable flag has no public String property, so the private field is copied
            ' directly. This is allowed because both objects are of the same class.
            objInfo.myEnable = Me.myEnable

            Return objInfo

        End Function

        ''' <summary>
        ''' Compares ten members in order and returns False at the first difference. objInfo and
        ''' each String and child member must not be Nothing. The enable flag is compared as a
        ''' Boolean through IsEnable, so stored "True" and "true" count as equal. The other strings
        ''' use case-sensitive String.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWindowsNetwork) _
        As Boolean

            With objInfo
                If Me.WorkGroup.Equals(.WorkGroup) = False Then Return False
                If Me.Host.Equals(.Host) = False Then Return False
                If Me.Comment.Equals(.Comment) = False Then Return False
                If Me.ScanFunction.Equals(.ScanFunction) = False Then Return False
                If Me.PrintFunction.Equals(.PrintFunction) = False Then Return False
                If Me.Wins.Equals(.Wins) = False Then Return False
                If Me.SmbServerSetting.Equals(.SmbServerSetting) = False Then Return False
                If Me.DirectHosting.Equals(.DirectHosting) = False Then Return False
                If Me.IsEnable.Equals(.IsEnable) = False Then Return False
                If Me.SmbBrowsing.Equals(.SmbBrowsing) = False Then Return False
            End With

            Return True

        End Function

#Region "Prop Handler "
        <XmlIgnore()>
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only the exact text "Off" is False. Any other value, including empty text,
                ' counts as on, so DirectHosting = "off" reads as True.
                If Me.myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myDirectHosting = FUNC_STATUS_ON
                Else
                    Me.myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' This property is marked XmlIgnore, and no other property exposes the enable field, so
        ''' this flag is left out of XmlSerializer output and input.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property IsEnableSmbBrowsing() As Boolean
            Get
                ' Follows the same rule as direct hosting: only the exact text "Off" reads as
                ' False.
                If Me.mySmbBrowsing = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.mySmbBrowsing = FUNC_STATUS_ON
                Else
                    Me.mySmbBrowsing = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region
    End Class

End Namespace
