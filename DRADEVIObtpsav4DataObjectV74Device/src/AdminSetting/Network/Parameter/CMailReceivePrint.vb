' Holds the mail-receive print settings, serialized to XML: an Enable string plus two nested
' objects, CMailReceivePrintLimit and CCompulsionBox. The constructor sets Enable to "Off" and
' creates both nested objects. Copy duplicates the nested objects through their own Copy, and
' Equals compares the three members in turn. IsEnable is a Boolean view of Enable that the
' serializer skips.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>XML_MR_ADDRESSLIST MailReceivePrint</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceivePrint

#Region " Member"
        ''' <summary>XML_MR_ADDRESSLIST Enable</summary>
        Private myEnable As String
        ''' <summary>XML_MR_ADDRESSLIST MailPrintDeviceLimit</summary>
        Private myMailReceivePrintLimit As CMailReceivePrintLimit
        ''' <summary>XML_MR_ADDRESSLIST CompulsionBox</summary>
        Private myCompulsionBox As CCompulsionBox
#End Region ' Member

#Region " Constants"
        ''' <summary>
        ''' These are private, so outside code can produce these strings only by setting IsEnable.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"
#End Region ' Constants

#Region " Properties"
        ''' <summary>XML_MR_ADDRESSLIST Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>XML_MR_ADDRESSLIST MailPrintDeviceLimit</summary>
        Public Property MailReceivePrintLimit() As CMailReceivePrintLimit
            Get
                Return myMailReceivePrintLimit
            End Get
            Set(ByVal Value As CMailReceivePrintLimit)
                myMailReceivePrintLimit = Value
            End Set
        End Property

        ''' <summary>XML_MR_ADDRESSLIST CompulsionBox</summary>
        Public Property CompulsionBox() As CCompulsionBox
            Get
                Return myCompulsionBox
            End Get
            Set(ByVal Value As CCompulsionBox)
                myCompulsionBox = Value
            End Set
        End Property
#End Region ' Properties

#Region " Constructor"
        ''' <summary>Constructor</summary>
        Public Sub New()
            ' A fresh instance is disabled and has both nested objects in place, so Copy and
            ' Equals can call into them.
            myEnable = Enable_Off
            myMailReceivePrintLimit = New CMailReceivePrintLimit
            myCompulsionBox = New CCompulsionBox
        End Sub

#End Region ' Constructor

#Region " Methods"
        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CMailReceivePrint
            Dim objNew As CMailReceivePrint
            objNew = New CMailReceivePrint
            With objNew
                .Enable = Enable
                ' Nested objects are replaced by the result of their own Copy instead of being
                ' shared by reference.
                .MailReceivePrintLimit = MailReceivePrintLimit.Copy
                .CompulsionBox = CompulsionBox.Copy
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceivePrint) As Boolean
            Dim typData As CMailReceivePrint
            typData = objInfo
            With typData
                ' Enable is compared case-sensitively. The nested objects are then compared by
                ' their own Equals, and the method returns at the first mismatch.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If MailReceivePrintLimit.Equals(.MailReceivePrintLimit) = False Then
                    Return False
                End If
                If CompulsionBox.Equals(.CompulsionBox) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>XML_MR_ADDRESSLIST Enable</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only an exact "On" reads as True; "Off", Nothing, "" or any other text reads as
                ' False. This is unlike CKeyboardLink, where anything except "Off" reads as True.
                If (Enable = Enable_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the two known strings, so a value set here reads back unchanged
                ' through the getter.
                If (Value = True) Then
                    Enable = Enable_On
                Else
                    Enable = Enable_Off
                End If
            End Set
        End Property
#End Region ' Methods
    End Class

End Namespace
