Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' PC fax settings. The On/Off fields are text, and only PrintAfterReceived and PasswordCheck
    ''' have Boolean views.
    ''' </summary>
    Public Class CPCFaxSetting

#Region "Constant"
        ''' <summary>
        ''' The Boolean views match COMMON_ON exactly and case-sensitively, so any other text reads
        ''' as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const ENABLE_DIALIN As String = "DialIn"
        Public Const RECEIVINGBOXDESTINATION_MEMORYRECEIVE As String = "MemoryReceive"
        Public Const RECEIVINGBOXDESTINATION_USERBOX As String = "MemoryReceive"
#End Region

#Region "Variable"

        Private myEnable As String
        Private myReceivingBoxDestination As String
        Private myPrintAfterReceived As String
        Private myPasswordCheck As String
        Private myCommunicationPassword As String

#End Region

#Region "Property"

        ''' <summary>
        ''' XmlElement pins the element name, so renaming the property does not change the XML.
        ''' </summary>
        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        <XmlElement(ElementName:="ReceivingBoxDestination")> _
        Public Property ReceivingBoxDestination() As String
            Get
                Return Me.myReceivingBoxDestination
            End Get
            Set(ByVal value As String)
                Me.myReceivingBoxDestination = value
            End Set
        End Property

        <XmlElement(ElementName:="PrintAfterReceived")> _
        Public Property PrintAfterReceived() As String
            Get
                Return Me.myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                Me.myPrintAfterReceived = value
            End Set
        End Property

        ''' <summary>
        ''' No XmlElement here, so the element name follows the property name, and renaming this
        ''' property changes the XML.
        ''' </summary>
        Public Property PasswordCheck() As String
            Get
                Return Me.myPasswordCheck
            End Get
            Set(ByVal value As String)
                Me.myPasswordCheck = value
            End Set
        End Property

        Public Property CommunicationPassword() As String
            Get
                Return Me.myCommunicationPassword
            End Get
            Set(ByVal value As String)
                Me.myCommunicationPassword = value
            End Set
        End Property

#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        ''' <summary>
        ''' Everything is off by default, and the communication password starts empty rather than
        ''' Nothing so Equals can dereference it.
        ''' </summary>
        Public Sub New()
            Me.myEnable = COMMON_OFF
            Me.myReceivingBoxDestination = RECEIVINGBOXDESTINATION_MEMORYRECEIVE
            Me.myPrintAfterReceived = COMMON_OFF
            Me.myPasswordCheck = COMMON_OFF
            Me.myCommunicationPassword = ""
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPCFaxSetting
            Dim objNew As New CPCFaxSetting
            With objNew
                .Enable = Me.Enable
                .ReceivingBoxDestination = Me.ReceivingBoxDestination
                .PrintAfterReceived = Me.PrintAfterReceived
                .PasswordCheck = Me.PasswordCheck
                .CommunicationPassword = Me.CommunicationPassword

            End With

            Return objNew
        End Function

        ''' <summary>
        ''' All five fields take part, including CommunicationPassword, with ordinal comparison.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPCFaxSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ReceivingBoxDestination.Equals(.ReceivingBoxDestination) Then Return False
                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
                If Not Me.PasswordCheck.Equals(.PasswordCheck) Then Return False
                If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Function"
        ''' <summary>
        ''' The getter rewrites a null or empty PrintAfterReceived to "Off", so reading it can
        ''' change the stored text and a later Equals result.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrintAfterReceived() As Boolean
            Get
                If Me.myPrintAfterReceived Is Nothing OrElse Me.myPrintAfterReceived.Length = 0 Then
                    Me.myPrintAfterReceived = COMMON_OFF
                End If
                If Me.myPrintAfterReceived.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then

                    Me.myPrintAfterReceived = COMMON_ON
                Else
                    Me.myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same normalization as IsPrintAfterReceived: a null or empty PasswordCheck is rewritten
        ''' to "Off" on read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordCheck() As Boolean
            Get
                If Me.myPasswordCheck Is Nothing OrElse Me.myPasswordCheck.Length = 0 Then
                    Me.myPasswordCheck = COMMON_OFF
                End If
                If Me.myPasswordCheck.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then

                    Me.myPasswordCheck = COMMON_ON
                Else
                    Me.myPasswordCheck = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
