' Holds a set of TCP/IP address settings as strings, plus a nested CAutoConfigList, in a form
' XmlSerializer can read and write through the public read/write properties. Copy builds a
' separate instance: it copies the strings and asks the nested list for its own copy. Equals
' compares the fields in a fixed order and returns False at the first one that differs. The two
' public constants give the values the code itself uses for the definition-method field, but no
' setter checks what it is given.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' TCP/IPアドレス情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Network.Parameter")> Public Class CTCPAddress
        Inherits System.Object

        ' From DoCIAssistNetwork
        Private myIpDefinitionMethod As String = IpDefinitionMethod_Auto          ' As System.String
        ''' <summary>
        ''' Created together with the instance so Copy and Equals, which call into it without a
        ''' check, have an object to work on; AutoConfigList must stay non-Nothing for both to run.
        ''' </summary>
        Private myAutoConfigList As New CAutoConfigList
        Private myIpAddress As String = String.Empty                  ' As System.String
        Private mySubnetmask As String = String.Empty                 ' As System.String
        Private myGateway As String = String.Empty                    ' As System.String

        ''' <summary>
        ''' The field starts at IpDefinitionMethod_Auto. Equals compares with String.Equals, which
        ''' is ordinal and case-sensitive, so a stored "auto" would not match "Auto".
        ''' </summary>
        Public Const IpDefinitionMethod_Direct As String = "Direct"
        Public Const IpDefinitionMethod_Auto As String = "Auto"

        Public Property IpDefinitionMethod() As String
            Get
                Return Me.myIpDefinitionMethod
            End Get
            Set(ByVal Value As String)
                Me.myIpDefinitionMethod = Value
            End Set
        End Property

        Public Property AutoConfigList() As CAutoConfigList
            Get
                Return Me.myAutoConfigList
            End Get
            Set(ByVal Value As CAutoConfigList)
                Me.myAutoConfigList = Value
            End Set
        End Property

        Public Property IpAddress() As String
            Get
                Return Me.myIpAddress
            End Get
            Set(ByVal Value As String)
                Me.myIpAddress = Value
            End Set
        End Property

        Public Property Subnetmask() As String
            Get
                Return Me.mySubnetmask
            End Get
            Set(ByVal Value As String)
                Me.mySubnetmask = Value
            End Set
        End Property

        Public Property Gateway() As String
            Get
                Return Me.myGateway
            End Get
            Set(ByVal Value As String)
                Me.myGateway = Value
            End Set
        End Property


        ''' <summary>
        ''' Strings are immutable, so sharing them between the original and the copy is enough.
        ''' </summary>
        Public Function Copy() As CTCPAddress
            Dim objInfo As CTCPAddress = New CTCPAddress
            With objInfo
                .IpDefinitionMethod = Me.IpDefinitionMethod
                ' The nested list is copied through CAutoConfigList.Copy rather than shared by
                ' reference.
                .AutoConfigList = Me.AutoConfigList.Copy()
                .IpAddress = Me.IpAddress
                .Subnetmask = Me.Subnetmask
                .Gateway = Me.Gateway
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Precondition: objInfo must not be Nothing, and every string and the list on both sides
        ''' must be non-Nothing, because each check calls Equals on Me's member.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTCPAddress) As Boolean
            With objInfo
                ' From DoCIAssistNetwork
                If (Me.IpDefinitionMethod.Equals(.IpDefinitionMethod) = False) Then Return False
                ' The list comparison is delegated to CAutoConfigList.Equals, so its rules decide
                ' this step.
                If (Me.AutoConfigList.Equals(.AutoConfigList) = False) Then Return False
                If (Me.IpAddress.Equals(.IpAddress) = False) Then Return False
                If (Me.Subnetmask.Equals(.Subnetmask) = False) Then Return False
                If (Me.Gateway.Equals(.Gateway) = False) Then Return False
            End With

            ' Reached only when all five members matched.
            Return True
        End Function


    End Class
End Namespace
