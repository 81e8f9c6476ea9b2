Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' PC-Faxクラスです.
	''' </summary>
	''' <remarks></remarks>
    Public Class CPCFaxSetting
#Region "Property"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' "DialIn" is a third Enable value besides On/Off. No Boolean accessor exists for Enable,
        ''' so it is handled only as text.
        ''' </summary>
        Public Const ENABLE_DIALIN As String = "DialIn"

        Public Const RECEIVINGBOXDESTINATION_MEMORYRECEIVE As String = "MemoryReceive"
        Public Const RECEIVINGBOXDESTINATION_USERBOX As String = "MemoryReceive"

        ''' <summary>
        ''' These element names are pinned, so renaming a property does not change the XML.
        ''' PasswordCheck has no attribute, so its element follows the property name.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String = COMMON_OFF
        <Xml.Serialization.XmlElement(ElementName:="ReceivingBoxDestination")> _
        Public Property ReceivingBoxDestination() As String
            Get
                Return myReceivingBoxDestination
            End Get
            Set(ByVal Value As String)
                myReceivingBoxDestination = Value
            End Set
        End Property
        Private myReceivingBoxDestination As String = RECEIVINGBOXDESTINATION_MEMORYRECEIVE
        <Xml.Serialization.XmlElement(ElementName:="PrintAfterReceived")> _
        Public Property PrintAfterReceived() As String
            Get
                Return myPrintAfterReceived
            End Get
            Set(ByVal Value As String)
                myPrintAfterReceived = Value
            End Set
        End Property
        Private myPrintAfterReceived As String = COMMON_OFF

        Public Property PasswordCheck() As String
            Get
                Return myPasswordCheck
            End Get
            Set(ByVal Value As String)
                myPasswordCheck = Value
            End Set
        End Property
        Private myPasswordCheck As String = COMMON_OFF

		''' <summary>
		''' 通信パスワード
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CommunicationPassword() As String
			Get
				Return myCommunicationPassword
			End Get
			Set(ByVal value As String)
				myCommunicationPassword = value
			End Set
		End Property

		''' <summary>
		''' CommunicationPassword is a public read/write property, so XmlSerializer writes it, and
		''' Copy and Equals include it.
		''' </summary>
		Private myCommunicationPassword As String = ""

#End Region

#Region "Copy"

		Public Function Copy() As CPCFaxSetting
			Dim obj As New CPCFaxSetting

			With obj
				.Enable = Me.Enable
				.ReceivingBoxDestination = Me.ReceivingBoxDestination
				.PrintAfterReceived = Me.PrintAfterReceived
                .PasswordCheck = Me.PasswordCheck
                .CommunicationPassword = Me.CommunicationPassword
			End With

			Return obj

		End Function

#End Region

#Region "Equals"

        Public Function Equals(ByVal objInfo As CPCFaxSetting) As Boolean

            ' objInfo and every text field must not be Nothing. A field left as Nothing throws
            ' here, even though the Is... getters would have turned it into "Off".
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.ReceivingBoxDestination.Equals(.ReceivingBoxDestination) Then
                    Return False
                End If

                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then
                    Return False
                End If

                If Not Me.PasswordCheck.Equals(.PasswordCheck) Then
                    Return False
                End If

                If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "IsProperty"

        ''' <summary>
        ''' Authentication時、PrintAfterreceivedの表示状態を設定するプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintAfterReceived() As Boolean
            Get
                ' A Nothing or empty value is rewritten to "Off" on read. A getter call therefore
                ' changes the stored text and later Equals results.
                If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                    myPrintAfterReceived = COMMON_OFF
                End If
                ' Only the exact text "On" is True. Any other non-empty text reads as False but
                ' stays stored unchanged.
                If myPrintAfterReceived.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Authentication時、PasswordCheckの表示状態を設定するプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordCheck() As Boolean
            Get
                ' Same repair as IsPrintAfterReceived: an empty or Nothing value becomes "Off"
                ' before the comparison.
                If myPasswordCheck Is Nothing OrElse myPasswordCheck.Length = 0 Then
                    myPasswordCheck = COMMON_OFF
                End If
                If myPasswordCheck.Equals(COMMON_ON) Then
                    Return True
                End If

                Return False
            End Get

            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, replacing any other stored text.
                If value Then
                    myPasswordCheck = COMMON_ON
                Else
                    myPasswordCheck = COMMON_OFF
                End If
            End Set
        End Property

#End Region

	End Class
End Namespace
