' Models received-mail printing settings as an On/Off text flag, a limit object and a queue-lock
' object, with IsEnable giving a Boolean view of the same flag. Copy and Equals walk all three
' parts and hand the nested ones to those objects' own Copy and Equals, so changes to the nested
' types carry through here. Of these members, only Enable, MailReceivePrintLimit and CompulsionBox
' take part in XML serialization. IsEnable is excluded and only reads or writes myEnable.
Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Received mail printing settings Information
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceivePrint


        ''' <summary>Received mail printing On</summary>
        Private Const Enable_On As String = "On"
        ''' <summary>Received mail printing Off</summary>
        Private Const Enable_Off As String = "Off"

        ''' <summary>Received mail printing setting</summary>
        Private myEnable As String
        ''' <summary>Limit</summary>
        Private myMailReceivePrintLimit As CMailReceivePrintLimit
        ''' <summary>Queue lock</summary>
        Private myCompulsionBox As CCompulsionBox

        ''' <summary>Received mail printing setting</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Limit</summary>
        Public Property MailReceivePrintLimit() As CMailReceivePrintLimit
            Get
                Return myMailReceivePrintLimit
            End Get
            Set(ByVal value As CMailReceivePrintLimit)
                myMailReceivePrintLimit = value
            End Set
        End Property

        ''' <summary>Queue lock</summary>
        Public Property CompulsionBox() As CCompulsionBox
            Get
                Return myCompulsionBox
            End Get
            Set(ByVal value As CCompulsionBox)
                myCompulsionBox = value
            End Set
        End Property

        ''' <summary>Constructor</summary>
        Public Sub New()
            ' Defaults to Off and creates both nested objects, so Copy and Equals on a new
            ' instance meet no Nothing member.
            myEnable = Enable_Off
            myMailReceivePrintLimit = New CMailReceivePrintLimit()
            myCompulsionBox = New CCompulsionBox()
        End Sub


        ''' <summary>Copy</summary>
        Public Function Copy() As CMailReceivePrint

            Dim objNewInstance As New CMailReceivePrint()
            With objNewInstance
                .Enable = Enable
                ' Nested settings are passed through their own Copy methods instead of being
                ' assigned as the same references.
                .MailReceivePrintLimit = MailReceivePrintLimit.Copy()
                .CompulsionBox = CompulsionBox.Copy()
            End With
            Return objNewInstance

        End Function

        Public Function Equals(ByVal objInfo As CMailReceivePrint) As Boolean

            With objInfo
                ' Checks run in the order Enable, limit, queue lock, and stop at the first
                ' mismatch. objInfo must not be Nothing, since its members are read directly.
                If Not Enable.Equals(objInfo.Enable) Then
                    Return False
                End If
                If Not MailReceivePrintLimit.Equals(objInfo.MailReceivePrintLimit) Then
                    Return False
                End If
                If Not CompulsionBox.Equals(objInfo.CompulsionBox) Then
                    Return False
                End If
            End With

            Return True

        End Function


        ''' <summary>Received mail printing setting value converted to Boolean value</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" counts as enabled. Any other stored value, such as
                ' "Off" or "True", reads as False.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores one of the two constants, so assigning IsEnable normalises
                ' Enable to "On" or "Off" whatever text it held before.
                If value Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

    End Class

End Namespace
