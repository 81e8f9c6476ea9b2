' Stores three On/Off switches, Connectionlimit, Nfc and BluetoothLe, as strings for XML
' serialization. Each one is also exposed as a Boolean property that the serializer ignores. The
' string properties carry whatever the XML held, while the Boolean setters write only "On" or
' "Off". Copy and Equals work on the three strings.
Namespace AdminSetting.Network.Parameter
    ''' <summary>CKeyboardLink</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CKeyboardLink
        ''' <summary>XML Tag_Connectionlimit</summary>
        Private myConnectionlimit As String
        ''' <summary>XML Tag_Nfc</summary>
        Private myNfc As String
        ''' <summary>XML Tag_BluetoothLe</summary>
        Private myBluetoothLe As String


        ''' <summary>
        ''' The only values the Boolean setters write; the getters test only against
        ''' FUNC_STATUS_OFF.
        ''' </summary>
        Public Const FUNC_STATUS_ON As String = "On"
        Public Const FUNC_STATUS_OFF As String = "Off"
        ''Secure External Connection Protection
        Public Const Link_AllowAll As String = "AllowAll"
        Public Const Link_OnlyNfc As String = "OnlyNfc"
        Public Const Link_OnlyBluetoothLE As String = "OnlyBluetoothLE"
        Public Const Link_AllowBoth As String = "AllowBoth"

        ''' <summary>XML Tag_Connectionlimit</summary>
        Public Property Connectionlimit() As String
            Get
                Return myConnectionlimit
            End Get
            Set(ByVal Value As String)
                myConnectionlimit = Value
            End Set
        End Property

        ''' <summary>XML Tag_Nfc</summary>
        Public Property Nfc() As String
            Get
                Return myNfc
            End Get
            Set(ByVal Value As String)
                myNfc = Value
            End Set
        End Property

        ''' <summary>XML Tag_BluetoothLe</summary>
        Public Property BluetoothLe() As String
            Get
                Return myBluetoothLe
            End Get
            Set(ByVal Value As String)
                myBluetoothLe = Value
            End Set
        End Property

        ''' <summary>Constructor</summary>
        Public Sub New()
            ' All three switches start as "Off", which the Boolean properties read as False.
            myConnectionlimit = FUNC_STATUS_OFF
            myNfc = FUNC_STATUS_OFF
            myBluetoothLe = FUNC_STATUS_OFF
        End Sub

        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CKeyboardLink
            ' Copies the three strings into a fresh instance; because strings are immutable, the
            ' copy can then be changed independently of this one.
            Dim objNew As CKeyboardLink
            objNew = New CKeyboardLink
            With objNew
                .Connectionlimit = Connectionlimit
                .Nfc = Nfc
                .BluetoothLe = BluetoothLe
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyboardLink) As Boolean
            Dim typData As CKeyboardLink
            typData = objInfo
            With typData
                ' The comparison is ordinal and case-sensitive, so "off" and "Off" count as
                ' different here.
                If Connectionlimit.Equals(.Connectionlimit) = False Then
                    Return False
                End If
                If Nfc.Equals(.Nfc) = False Then
                    Return False
                End If
                If BluetoothLe.Equals(.BluetoothLe) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsConnectionlimit() As Boolean
            Get
                ' Under VB string rules, both Nothing and "" compare equal to Nothing, so either
                ' one is rewritten to "Off" in the field itself. Reading this property therefore
                ' changes the stored string that later serialization and Equals see.
                If myConnectionlimit = Nothing OrElse myConnectionlimit.Length = 0 Then
                    myConnectionlimit = FUNC_STATUS_OFF
                End If
                ' Only an exact "Off" reads as False; any other text, such as "On", "AllowAll" or
                ' "off", reads as True.
                If FUNC_STATUS_OFF.Equals(myConnectionlimit) Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False writes "Off" and True writes "On", replacing whatever string was stored
                ' before.
                myConnectionlimit = If(Value = False, FUNC_STATUS_OFF, FUNC_STATUS_ON)
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsNfc() As Boolean
            Get
                ' Same handling as IsConnectionlimit: a Nothing or empty Nfc is stored back as
                ' "Off" before the test.
                If myNfc = Nothing OrElse myNfc.Length = 0 Then
                    myNfc = FUNC_STATUS_OFF
                End If
                If FUNC_STATUS_OFF.Equals(myNfc) Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                myNfc = If(Value = False, FUNC_STATUS_OFF, FUNC_STATUS_ON)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsBluetoothLe() As Boolean
            Get
                ' Same handling again: a Nothing or empty BluetoothLe becomes "Off" in the field,
                ' and then only an exact "Off" yields False.
                If myBluetoothLe = Nothing OrElse myBluetoothLe.Length = 0 Then
                    myBluetoothLe = FUNC_STATUS_OFF
                End If
                If FUNC_STATUS_OFF.Equals(myBluetoothLe) Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                myBluetoothLe = If(Value = False, FUNC_STATUS_OFF, FUNC_STATUS_ON)
            End Set
        End Property

    End Class
End Namespace
