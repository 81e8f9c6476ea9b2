Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>XML_MR_ADDRESSLIST MailReceivePrint</summary>
    <System.Xml.Serialization.XmlType(TypeName:="MailReceivePrint")> _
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
        ''' These are private, so code outside this class either uses IsEnable or passes the text
        ''' "On" or "Off" to Enable itself.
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
            ' Starts as "Off" with an empty limit and a new compulsion box, so Copy and Equals
            ' find no Nothing members.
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
                ' Nested settings are copied through their own Copy rather than shared.
                .MailReceivePrintLimit = MailReceivePrintLimit.Copy
                .CompulsionBox = CompulsionBox.Copy
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceivePrint) As Boolean
            Dim typData As CMailReceivePrint
            ' objInfo must not be Nothing. Enable is compared as text, and the two nested objects
            ' are compared with their own Equals.
            typData = objInfo
            With typData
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
                ' Only the exact text "On" is True. Unlike the IPv6 filters, an empty or Nothing
                ' Enable is not rewritten; it just reads as False.
                If (Enable = Enable_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Goes through the Enable property, writing "On" or "Off".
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

Namespace AdminSetting.Network
    ''' <summary>XML_MR_ADDRESSLIST MailPrintDeviceLimit</summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="MailReceivePrintLimit")> _
    Public Class CMailReceivePrintLimit
#Region " Member"
        ''' <summary>XML_MR_ADDRESSLIST Enable</summary>
        Private myEnable As String
        ''' <summary>XML_MR_ADDRESSLIST AddressList</summary>
        Private myPermissionAddressList As Parameter.CPrintLimitList
#End Region ' Member

#Region " Constants"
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


        ''' <summary>XML_MR_ADDRESSLIST AddressList</summary>
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
          System.Xml.Serialization.XmlArrayItemAttribute(ElementName:="PermissionAddress", Type:=GetType(Parameter.CPrintLimit), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property PermissionAddressList() As Parameter.CPrintLimitList
            Get
                ' The XmlArray and XmlArrayItem attributes make this serialize as a
                ' PermissionAddressList element holding unqualified PermissionAddress children,
                ' one per CPrintLimit.
                Return myPermissionAddressList
            End Get
            Set(ByVal Value As Parameter.CPrintLimitList)
                myPermissionAddressList = Value
            End Set
        End Property
#End Region ' Properties

#Region " Constructor"
        ''' <summary>Constructor</summary>
        Public Sub New()
            myEnable = Enable_Off
            ' This class sits in the parent Network namespace, so it has to qualify
            ' Parameter.CPrintLimitList. CMailReceivePrint, inside Parameter, finds this class
            ' without qualification.
            myPermissionAddressList = New Parameter.CPrintLimitList
        End Sub

#End Region ' Constructor

#Region " Methods"
        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CMailReceivePrintLimit
            Dim objNew As CMailReceivePrintLimit
            objNew = New CMailReceivePrintLimit
            With objNew
                .Enable = Enable
                ' The permission list is copied entry by entry through its own Copy.
                .PermissionAddressList = PermissionAddressList.Copy
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceivePrintLimit) As Boolean
            Dim typData As CMailReceivePrintLimit
            ' objInfo must not be Nothing. The permission list compares by position.
            typData = objInfo
            With typData
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If PermissionAddressList.Equals(.PermissionAddressList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>XML_MR_ADDRESSLIST Enable</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" is True. An empty Enable reads as False and is left
                ' unchanged.
                If (Enable = Enable_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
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

Namespace AdminSetting.Network.Parameter
    ''' <summary>XML_LAN_IPA ReceptionRestriction</summary>
    <System.Xml.Serialization.XmlType(TypeName:="PermissionAddressList")> _
    Public Class CPrintLimitList
        Inherits System.Collections.CollectionBase

#Region " Constructor"
        ''' <summary>Constructor</summary>
        Public Sub New()
        End Sub
#End Region ' Constructor

#Region " Methods"
        ''' <summary>Access the item of the instance.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="PermissionAddress")> _
        Default Public Property Item(ByVal index As Integer) As CPrintLimit
            Get
                ' Throws ArgumentOutOfRangeException for an index outside 0 to Count - 1.
                Return (DirectCast(Me.List(index), CPrintLimit))
            End Get
            Set(ByVal Value As CPrintLimit)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>Add one instance.</summary>
        Public Function Add(ByVal value As CPrintLimit) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>Identify the index of the instance.</summary>
        Public Function IndexOf(ByVal value As CPrintLimit) As Integer
            ' IndexOf, Contains and Remove match with each entry's Equals(Object), not the typed
            ' Equals used by this list's Equals.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>Insert one instance.</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintLimit)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>Remove one instance.</summary>
        Public Sub Remove(ByVal value As CPrintLimit)
            ' Throws ArgumentException when the entry is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>Identify if it is included.</summary>
        Public Function Contains(ByVal value As CPrintLimit) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CPrintLimitList
            Dim objNew As New CPrintLimitList
            ' Each entry is copied through its own Copy. A Nothing entry throws here.
            For cnt As Integer = 0 To Me.Count - 1
                objNew.Add(Me.Item(cnt).Copy)
            Next
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintLimitList) As Boolean
            ' Order matters, so the same entries in another order compare unequal. Nothing or a
            ' different count returns False.
            Dim pos As Integer

            If (objInfo Is Nothing) Then
                Return (False)
            End If
            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If
            For pos = 0 To Me.Count - 1
                If (objInfo.Item(pos).Equals(Me.Item(pos)) = False) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function
#End Region ' Methods
    End Class
End Namespace
