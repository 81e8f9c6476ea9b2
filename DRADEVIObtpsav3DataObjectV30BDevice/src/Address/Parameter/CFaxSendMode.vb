Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Fax Send Mode class
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CFaxSendMode

        ''' <summary>
        ''' Quick Send
        ''' </summary>
        ''' <remarks></remarks>
        Private myQuickSend As String

        ''' <summary>
        ''' Password Send
        ''' </summary>
        ''' <remarks></remarks>
        Private myPasswordSend As String

        ''' <summary>
        ''' Polling Send
        ''' </summary>
        ''' <remarks></remarks>
        Private myPollingSend As String

        ''' <summary>
        ''' F Code
        ''' </summary>
        ''' <remarks></remarks>
        Private myFCode As String

        ''' <summary>
        ''' ID Send
        ''' </summary>
        ''' <remarks></remarks>
        Private myIdSend As String

        ''' <summary>
        ''' Timer
        ''' </summary>
        ''' <remarks></remarks>
        Private myTimer As CTimer

        ''' <summary>
        ''' TxSUB
        ''' </summary>
        ''' <remarks></remarks>
        Private myTxSUB As String

        ''' <summary>
        ''' TxPWD
        ''' </summary>
        ''' <remarks></remarks>
        Private myTxPWD As String

        ''' <summary>
        ''' Get and set Quick Send
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property QuickSend() As String
            Get
                ' Every flag in this class is a string, "True" or "False", so the XML holds text.
                ' The XmlIgnore'd Is... properties at the end convert it to Boolean on each
                ' access.
                Return myQuickSend
            End Get

            Set(ByVal Value As String)
                ' XmlSerializer uses these string setters when loading, so whatever text the XML
                ' holds lands here unchecked. Bad text only fails later, in the Is... getters or
                ' in Equals.
                myQuickSend = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Password Send
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PasswordSend() As String
            Get
                Return myPasswordSend
            End Get

            Set(ByVal Value As String)
                myPasswordSend = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Polling Send
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PollingSend() As String
            Get
                Return myPollingSend
            End Get

            Set(ByVal Value As String)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set F Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FCode() As String
            Get
                Return myFCode
            End Get

            Set(ByVal Value As String)
                myFCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set ID Send
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IdSend() As String
            Get
                Return myIdSend
            End Get

            Set(ByVal Value As String)
                myIdSend = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set Timer
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Timer() As CTimer
            Get
                Return myTimer
            End Get

            Set(ByVal Value As CTimer)
                myTimer = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set TxSUB
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TxSUB() As String
            Get
                Return myTxSUB
            End Get

            Set(ByVal Value As String)
                myTxSUB = Value
            End Set
        End Property

        ''' <summary>
        ''' Get and set TxPWD
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TxPWD() As String
            Get
                Return myTxPWD
            End Get

            Set(ByVal Value As String)
                myTxPWD = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize values
            myQuickSend = ""
            ' These empty strings are replaced straight away by SetDefault below; they only matter
            ' if SetDefault stops setting a field.
            myPasswordSend = ""
            myPollingSend = ""
            myFCode = ""
            myIdSend = ""
            ' Timer must exist before SetDefault runs, because SetDefault calls
            ' myTimer.SetDefault.
            myTimer = New CTimer()
            myTxSUB = ""
            myTxPWD = ""

            ' After this call the flags hold "False" and TxSUB and TxPWD are empty, so a new
            ' object and a reset object compare equal.
            Me.SetDefault()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copyed Class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxSendMode

            ' Instantiate CFaxSendMode
            Dim objFaxSendMode As New CFaxSendMode

            ' Set processing target
            With objFaxSendMode

                ' Copy each elements
                .QuickSend = Me.QuickSend
                .PasswordSend = Me.PasswordSend
                .PollingSend = Me.PollingSend
                .FCode = Me.FCode
                .IdSend = Me.IdSend
                ' Timer goes through CTimer.Copy. A Nothing Timer throws NullReferenceException
                ' here.
                .Timer = Me.Timer.Copy
                .TxSUB = Me.TxSUB
                .TxPWD = Me.TxPWD
            End With

            ' Return Value
            Return objFaxSendMode
        End Function

        ''' <summary>
        ''' Check if objects are the same.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxSendMode) As Boolean

            ' Set processing target
            With objInfo

                ' Compare each elements
                If Not Me.IsQuickSend.Equals((.IsQuickSend)) Then Return False
                ' Flags are compared through their Boolean views, so "true" and "True" are equal.
                ' Text that does not convert, such as "", throws InvalidCastException instead of
                ' returning False.
                If Not Me.IsPasswordSend.Equals((.IsPasswordSend)) Then Return False
                If Not Me.IsPollingSend.Equals((.IsPollingSend)) Then Return False
                If Not Me.IsFCode.Equals((.IsFCode)) Then Return False
                If Not Me.IsIdSend.Equals((.IsIdSend)) Then Return False
                If Not Me.Timer.Equals((.Timer)) Then Return False
                ' TxSUB and TxPWD are plain text and are compared exactly, ordinal and
                ' case-sensitive.
                If Not Me.TxSUB.Equals((.TxSUB)) Then Return False
                If Not Me.TxPWD.Equals((.TxPWD)) Then Return False
            End With

            ' No difference is found
            Return True
        End Function

        ''' <summary>
        ''' Initializing process
        ''' </summary>
        ''' <remarks>Define the initial value of all configuration for default</remarks>
        Public Sub SetDefault()

            'QuickSend is the default value
            myQuickSend = False

            'PasswordSend is the default value
            myPasswordSend = False

            'PollingSend is the default value
            myPollingSend = False

            'FCode is the default value
            myFCode = False

            'IdSend is the default value
            myIdSend = False

            'Timer is the default value
            myTimer.SetDefault()

            'TxSUB is the default value
            myTxSUB = ""

            'TxPWD is the default value
            myTxPWD = ""

        End Sub
        ''' <summary>
        '''  Get and set IsQuickSend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsQuickSend() As Boolean
            Get
                ' Converts the stored text on every read. "True" and "False" work in any case; an
                ' empty string throws InvalidCastException.
                Return CType(myQuickSend, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False". That string is what gets serialized, because this
                ' Boolean property is XmlIgnore'd.
                myQuickSend = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        '''  Get and set IsIdSend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsIdSend() As Boolean
            Get
                Return CType(myIdSend, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myIdSend = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        '''  Get and set IsPollingSend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsPollingSend() As Boolean
            Get
                Return CType(myPollingSend, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myPollingSend = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        '''  Get and set IsFCode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsFCode() As Boolean
            Get
                Return CType(myFCode, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myFCode = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        '''  Get and set IsPasswordSend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsPasswordSend() As Boolean
            Get
                ' Same conversion as the other flags. An empty PasswordSend throws
                ' InvalidCastException here and in Equals.
                Return CType(myPasswordSend, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordSend = CType(Value, String)
            End Set
        End Property

    End Class
End Namespace
