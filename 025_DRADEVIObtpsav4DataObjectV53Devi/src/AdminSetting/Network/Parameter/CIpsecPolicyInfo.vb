' Describes one IPsec policy entry as eight text fields: an index, an on/off entry switch, a name,
' three fields ending in No, a detection value and an action. The constructor gives every field a
' non-null value. Copy clones the fields one for one, and Equals compares them in order with
' ordinal string equality. IsEntry is an XmlIgnore Boolean view over Entry that reads and writes
' the public COMMON_ON and COMMON_OFF texts.
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlType(TypeName:="IpsecPolicyInfo")> _
    Public Class CIpsecPolicyInfo
        Private myIndex As String
        Private myEntry As String
        Private myName As String
        Private myCorrespondencePartAddressNo As String
        Private myProtocolAssignNo As String
        Private myIpsecSaNo As String
        Private myDetection As String
        Private myAction As String

        Public Const COMMON_ON = "On"
        Public Const COMMON_OFF = "Off"
        ''' <summary>
        ''' Detection and Action are given these texts, with the defaults Both and Protect.
        ''' Spellings, including "Doscard", must match exactly, because Equals compares text.
        ''' </summary>
        Public Const Detection_Both = "Both"
        Public Const Detection_Send = "Send"
        Public Const Detection_Rcv = "Rcv"
        Public Const Action_Protect = "Protect"
        Public Const Action_Pass = "Pass"
        Public Const Action_Doscard = "Doscard"
        Public Const Action_Reject = "Reject"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property CorrespondencePartAddressNo() As String
            Get
                Return myCorrespondencePartAddressNo
            End Get
            Set(ByVal Value As String)
                myCorrespondencePartAddressNo = Value
            End Set
        End Property

        Public Property ProtocolAssignNo() As String
            Get
                Return myProtocolAssignNo
            End Get
            Set(ByVal Value As String)
                myProtocolAssignNo = Value
            End Set
        End Property

        Public Property IpsecSaNo() As String
            Get
                Return myIpsecSaNo
            End Get
            Set(ByVal Value As String)
                myIpsecSaNo = Value
            End Set
        End Property

        Public Property Detection() As String
            Get
                Return myDetection
            End Get
            Set(ByVal Value As String)
                myDetection = Value
            End Set
        End Property

        Public Property Action() As String
            Get
                Return myAction
            End Get
            Set(ByVal Value As String)
                myAction = Value
            End Set
        End Property


        Public Sub New()
            ' Every new entry starts with Index "1" and Entry "Off". Several fresh entries in one
            ' list are therefore equal by Equals until they differ in some field.
            myIndex = "1"
            myEntry = COMMON_OFF
            myName = ""
            ' The three fields ending in No start as empty text and hold no number until one is
            ' set.
            myCorrespondencePartAddressNo = ""
            myProtocolAssignNo = ""
            myIpsecSaNo = ""
            myDetection = Detection_Both
            myAction = Action_Protect
        End Sub

        Public Function Copy() As CIpsecPolicyInfo
            Dim objResult As CIpsecPolicyInfo
            objResult = New CIpsecPolicyInfo()
            With objResult
                .Index = Me.Index
                .Entry = Me.Entry
                .Name = Me.Name
                .CorrespondencePartAddressNo = Me.CorrespondencePartAddressNo
                .ProtocolAssignNo = Me.ProtocolAssignNo
                .IpsecSaNo = Me.IpsecSaNo
                .Detection = Me.Detection
                .Action = Me.Action
            End With
            Return objResult

        End Function


        ''' <summary>
        ''' objInfo must not be Nothing. Each field must match exactly, so Index "1" and "01"
        ''' differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpsecPolicyInfo) As Boolean
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Entry.Equals(.Entry) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.CorrespondencePartAddressNo.Equals(.CorrespondencePartAddressNo) = False Then Return False
                If Me.ProtocolAssignNo.Equals(.ProtocolAssignNo) = False Then Return False
                If Me.IpsecSaNo.Equals(.IpsecSaNo) = False Then Return False
                If Me.Detection.Equals(.Detection) = False Then Return False
                If Me.Action.Equals(.Action) = False Then Return False
            End With

            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' Reading IsEntry rewrites a null or empty Entry to "Off" before the test, so a
                ' read can change what Entry, Equals and serialization see afterwards. For
                ' example, Entry "" becomes "Off" and IsEntry returns False.
                If String.IsNullOrEmpty(Me.myEntry) Then
                    Me.myEntry = COMMON_OFF
                End If
                ' Only the exact text "On" gives True; "on" reads as False because String.Equals
                ' is ordinal.
                If Me.myEntry.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter only ever writes COMMON_ON or COMMON_OFF, so an Entry set through
                ' IsEntry always passes the exact match above.
                If Value Then
                    Me.myEntry = COMMON_ON
                Else
                    Me.myEntry = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
