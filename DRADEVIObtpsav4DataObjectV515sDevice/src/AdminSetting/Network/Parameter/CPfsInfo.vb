' Holds one IPsec-related entry as plain strings that XmlSerializer reads and writes, covering the
' entry flag, forward secrecy, address settings, two pre-shared key forms, key id and capsule
' mode. The constructor gives every field a non-Nothing default, so Copy and Equals can call
' methods on them right away. Copy and Equals each handle all thirteen fields. Two XmlIgnore
' Boolean properties translate the Entry and PerfectForwardSecrecy strings for callers without
' changing what is serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CPfsInfo
        Private myIndex As String
        Private myEntry As String
        Private myName As String
        Private myPerfectForwardSecrecy As String
        Private myAddress As String
        Private myIpsecAddrType As String
        Private myIpAddress As String
        Private myIpAddressRange As String
        Private myPreSharedKeyString As String
        Private myPreSharedKey As String
        Private myPreSharedKeyHex As String
        Private myKeyId As String
        Private myCapsuleMode As String


        ''' <summary>
        ''' The constructor's "Off" equals CapsuleMode_Off, and CapsuleMode is never checked against
        ''' these three values.
        ''' </summary>
        Public Const CapsuleMode_Off As String = "Off"
        Public Const CapsuleMode_Tunnel As String = "Tunnel"
        Public Const CapsuleMode_TransPort As String = "TransPort"

        ''' <summary>
        ''' These are private; IsPerfectForwardSecrecy is the member that reads and writes exactly
        ''' these two strings.
        ''' </summary>
        Private Const PerfectForwardSecrecy_On As String = "On"
        Private Const PerfectForwardSecrecy_Off As String = "Off"

        ''' <summary>
        ''' The constructor defaults IpsecAddrType to Unicast and PreSharedKeyString to Ascii.
        ''' Neither property is validated against these constants.
        ''' </summary>
        Public Const IpsecAddrType_Unicast As String = "Unicast"
        Public Const IpsecAddrType_Range As String = "Range"
        Public Const IpsecAddrType_Subnet As String = "Subnet"
        Public Const IpsecPreSharedKeyString_Ascii As String = "Ascii"
        Public Const IpsecPreSharedKeyString_Hex As String = "Hex"

        Public Sub New()
            ' Index defaults to "1" rather than empty, and Entry defaults to "False" so IsEntry
            ' can be read on a new object. The other text fields start as "" and never as Nothing.
            myIndex = "1"
            myEntry = "False"
            ' PerfectForwardSecrecy and CapsuleMode get "Off" as literals, and these match
            ' PerfectForwardSecrecy_Off and CapsuleMode_Off.
            myPerfectForwardSecrecy = "Off"
            myAddress = ""
            ' No code here keeps PreSharedKeyString, PreSharedKey and PreSharedKeyHex in step;
            ' each one is stored, copied and compared on its own.
            myPreSharedKeyString = IpsecPreSharedKeyString_Ascii
            myPreSharedKey = ""
            myPreSharedKeyHex = ""
            myCapsuleMode = "Off"
            myName = ""
            myIpsecAddrType = IpsecAddrType_Unicast
            myIpAddress = ""
            myIpAddressRange = ""
            myKeyId = ""
        End Sub

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property PerfectForwardSecrecy() As String
            Get
                Return myPerfectForwardSecrecy
            End Get
            Set(ByVal value As String)
                myPerfectForwardSecrecy = value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        Public Property IpsecAddrType() As String
            Get
                Return myIpsecAddrType
            End Get
            Set(ByVal value As String)
                myIpsecAddrType = value
            End Set
        End Property

        Public Property IpAddress() As String
            Get
                Return myIpAddress
            End Get
            Set(ByVal value As String)
                myIpAddress = value
            End Set
        End Property

        Public Property IpAddressRange() As String
            Get
                Return myIpAddressRange
            End Get
            Set(ByVal value As String)
                myIpAddressRange = value
            End Set
        End Property

        Public Property PreSharedKeyString() As String
            Get
                Return myPreSharedKeyString
            End Get
            Set(ByVal value As String)
                myPreSharedKeyString = value
            End Set
        End Property

        Public Property PreSharedKey() As String
            Get
                Return myPreSharedKey
            End Get
            Set(ByVal value As String)
                myPreSharedKey = value
            End Set
        End Property

        Public Property PreSharedKeyHex() As String
            Get
                Return myPreSharedKeyHex
            End Get
            Set(ByVal value As String)
                myPreSharedKeyHex = value
            End Set
        End Property

        Public Property KeyId() As String
            Get
                Return myKeyId
            End Get
            Set(ByVal value As String)
                myKeyId = value
            End Set
        End Property

        Public Property CapsuleMode() As String
            Get
                Return myCapsuleMode
            End Get
            Set(ByVal value As String)
                myCapsuleMode = value
            End Set
        End Property

        Public Function Copy() As CPfsInfo
            ' The new object starts with constructor defaults, and then all thirteen fields are
            ' overwritten, so no default survives in the copy. Because strings are immutable,
            ' later changes to either object stay separate.
            Dim tmp As New CPfsInfo
            With tmp
                .Index = Me.Index
                .Entry = Me.Entry
                .PerfectForwardSecrecy = Me.PerfectForwardSecrecy
                .Address = Me.Address
                .PreSharedKeyString = Me.PreSharedKeyString
                .PreSharedKey = Me.PreSharedKey
                .PreSharedKeyHex = Me.PreSharedKeyHex
                .CapsuleMode = Me.CapsuleMode
                .Name = Me.Name
                .IpsecAddrType = Me.IpsecAddrType
                .IpAddress = Me.IpAddress
                .IpAddressRange = Me.IpAddressRange
                .KeyId = Me.KeyId
            End With
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPfsInfo) As Boolean
            ' objInfo must not be Nothing, and this object's fields must be non-Nothing, or
            ' NullReferenceException is raised. Each of the thirteen values is compared with
            ' ordinal, case-sensitive String.Equals, and the first difference returns False.
            With CType(objInfo, CPfsInfo)
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If
                ' The comparison is textual, so "on" and "Off" are unequal here even though both
                ' read False through IsPerfectForwardSecrecy.
                If Me.PerfectForwardSecrecy.Equals(.PerfectForwardSecrecy) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
                If Me.PreSharedKeyString.Equals(.PreSharedKeyString) = False Then
                    Return False
                End If
                ' Both key forms take part, so two entries whose PreSharedKeyString is Ascii but
                ' whose PreSharedKeyHex differs are still unequal.
                If Me.PreSharedKey.Equals(.PreSharedKey) = False Then
                    Return False
                End If
                If Me.PreSharedKeyHex.Equals(.PreSharedKeyHex) = False Then
                    Return False
                End If
                If Me.CapsuleMode.Equals(.CapsuleMode) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.IpsecAddrType.Equals(.IpsecAddrType) = False Then
                    Return False
                End If
                If Me.IpAddress.Equals(.IpAddress) = False Then
                    Return False
                End If
                If Me.IpAddressRange.Equals(.IpAddressRange) = False Then
                    Return False
                End If
                If Me.KeyId.Equals(.KeyId) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' The string is converted to Boolean implicitly. "True" or "False" in any letter
                ' case and numeric text such as "0" work, while "" or other text raises
                ' InvalidCastException.
                Return myEntry
            End Get
            Set(ByVal Value As Boolean)
                ' Storing a Boolean in the String field writes "True" or "False", matching the
                ' constructor's "False" default.
                myEntry = Value
            End Set
        End Property

        <XmlIgnore()> Public Property IsPerfectForwardSecrecy() As Boolean
            Get
                ' Only the exact text "On" reads True. "on", "Off", "" or any other value reads
                ' False, so this getter never throws.
                If myPerfectForwardSecrecy = PerfectForwardSecrecy_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the private constants, so a round trip through this setter always leaves
                ' exactly "On" or "Off" in the field.
                If Value = True Then
                    myPerfectForwardSecrecy = PerfectForwardSecrecy_On
                Else
                    myPerfectForwardSecrecy = PerfectForwardSecrecy_Off
                End If
            End Set
        End Property
    End Class
End Namespace
