Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>Auto Config Class</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AutoConfig")> _
    Public Class CAutoConfig
        ''' <summary>
        ''' Index and Name start as "" and Enable starts as "False". This way Equals, which calls
        ''' String.Equals on these fields, never meets Nothing on this side unless a setter assigns
        ''' it.
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>Serial number</summary>
        ''' <value>Index</value>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Private myName As String = ""
        ''' <summary>Name</summary>
        ''' <value>Name</value>
        ''' <returns>Name</returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Enable is "True" or "False" text, the same form CStr produces for a Boolean in the
        ''' IsEnable setter.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>Property for Enable element</summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoConfig
            Dim objInfo As New CAutoConfig

            With objInfo
                .Index = Me.Index
                .Name = Me.Name
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Check object
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Identical
        ''' False:Nonidentical</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The comparison is ordinal, so "true" and "True" are
                ' different values here even though IsEnable reads both as True.
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Property for myEnable element</summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" and "False" in any letter case, as well as numeric text.
                ' Any other text, including "", throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class

    ''' <summary>Class for the list of CAutoConfig instances.</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AutoConfigList")> _
    Public Class CAutoConfigList
        Inherits CollectionBase

        ''' <summary>Constructor</summary>
        Public Sub New()
        End Sub

        ''' <summary>Get or set the item of the list specified by the index</summary>
        ''' <param name="index">The position of the item in the list</param>
        ''' <value>CAutoConfig</value>
        ''' <returns>CAutoConfig</returns>
        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                Return CType(List(index), CAutoConfig)
            End Get
            Set(ByVal Value As CAutoConfig)
                List(index) = Value
            End Set
        End Property

        ''' <summary>Add a CAutoConfig object at the end of the list.</summary>
        ''' <param name="value">Added object</param>
        ''' <returns>Index of the added object</returns>
        Public Function Add(ByVal value As CAutoConfig) As Integer
            ' Add and Insert accept Nothing. Such an entry makes Copy throw when it calls Copy on
            ' that entry.
            Return (List.Add(value))
        End Function

        ''' <summary>Returns the index of a CAutoConfig object in the list.</summary>
        ''' <param name="value">The object to find</param>
        ''' <returns>The index of the object</returns>
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            ' Lookup uses Object.Equals, which CAutoConfig does not override, so only the same
            ' instance is found and an equal copy is not.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert a CAutoConfig object at the specified position.</summary>
        ''' <param name="index">The position to insert at</param>
        ''' <param name="value">The object to insert</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            List.Insert(index, value)
        End Sub

        ''' <summary>Removes the first occurrence of a specific CAutoConfig from the list.</summary>
        ''' <param name="value">The object to remove</param>
        Public Sub Remove(ByVal value As CAutoConfig)
            List.Remove(value)
        End Sub

        ''' <summary>Returns whether or not the list contains a specific CAutoConfig object.</summary>
        ''' <param name="value">The object to find</param>
        ''' <returns>True : The object is found in the list</returns>
        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>Copy all of properties in the list.</summary>
        ''' <returns>Copy of the CAutoConfigList</returns>
        Public Function Copy() As CAutoConfigList
            Dim objAutoConfigList As New CAutoConfigList

            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                objAutoConfigList.Add(Me.Item(intRow).Copy)
            Next intRow
            Return objAutoConfigList
        End Function

        ''' <summary>
        ''' Equals method
        ''' </summary>
        ''' <param name="objInfo">The Object to be compare</param>
        ''' <returns>True:Me = objInfo, False:Me != objInfo</returns>
        Public Overloads Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch returns False before any item is compared. Items are then compared
            ' by position, so order matters.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                If Not objInfo.Item(intRow).Equals(Me.Item(intRow)) Then
                    Return False
                End If
            Next intRow
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Enable holds COMMON_ON or COMMON_OFF and starts as "Off".
    ''' </summary>
    <XmlType(TypeName:="AutoLdapSearch")> _
    Public Class CAutoLdapSearch
        ''' <summary>Auto Ldap Search Enable Flag (ON)</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Auto Ldap Search Enable Flag (OFF)</summary>
        Public Const COMMON_OFF As String = "Off"

        Private myEnable As String = COMMON_OFF
        ''' <summary>Property for Enable element</summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoLdapSearch
            Dim objInfo As New CAutoLdapSearch

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Check object
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Identical
        ''' False:Nonidentical</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoLdapSearch) As Boolean
            With objInfo
                ' objInfo must not be Nothing. This side's Enable must not be Nothing either,
                ' which holds unless the setter assigns Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Property for myEnable element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable writes "Off" into an empty or Nothing Enable. The getter
                ' therefore changes Enable, its XML output and the result of Equals.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If

                ' Only the exact, case-sensitive "On" reads True.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnKerberos As Boolean)
                If blnKerberos = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Enable starts as "On" and PollingInterval as "15". Both are kept as text, and
    ''' PollingInterval is not checked for being numeric.
    ''' </summary>
    <XmlType(TypeName:="AutoReceiveCheck")> _
    Public Class CAutoReceiveCheck
        ''' <summary>
        ''' Enable Property
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = Enable_On
        ''' <summary>
        ''' PollingInterval Property
        ''' </summary>
        ''' <remarks></remarks>
        Private myPollingInterval As String = "15"

        ''' <summary>On Value of the Enable Property</summary>
        ''' <remarks></remarks>
        Private Const Enable_On As String = "On"
        ''' <summary>Off Value of the Enable Property</summary>
        ''' <remarks></remarks>
        Private Const Enable_Off As String = "Off"

        ''' <summary>
        ''' Enable Property
        ''' </summary>
        ''' <value>Enable Property : On or Off</value>
        ''' <returns>Enable Property : On or Off</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal strEnable As String)
                myEnable = strEnable
            End Set
        End Property

        ''' <summary>
        ''' PollingInterval Property
        ''' </summary>
        ''' <value>Interval to Check receive of Polling SMTP server</value>
        ''' <returns>Interval to Check receive of Polling SMTP server</returns>
        ''' <remarks></remarks>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal strPollingInterval As String)
                myPollingInterval = strPollingInterval
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Create object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoReceiveCheck
            Dim objInfo As New CAutoReceiveCheck

            With objInfo
                .Enable = Me.Enable
                .PollingInterval = Me.PollingInterval
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Check object
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Identical
        ''' False:Nonidentical</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                ' Intervals are compared as text, so "015" and "15" differ.
                If Not Me.PollingInterval.Equals(.PollingInterval) Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>
        ''' enable Property
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get

                ' The VB = operator treats Nothing as "", so a Nothing Enable reads False here.
                ' Unlike the getter in CAutoLdapSearch, this getter does not rewrite the field.
                If myEnable = Enable_On Then
                    Return True
                Else
                    Return False
                End If

            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Check Client Certification parameter structure and property
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CClientCertificate
        ''' <summary>Client Certificate Enable Flag (ON)</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Client Certificate Enable Flag (OFF)</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Enable starts as "" rather than "Off", so it serialises empty until IsEnable is read or
        ''' set. The class has no XmlType attribute, so XmlSerializer uses the class name as the
        ''' type name.
        ''' </summary>
        Private myEnable As String = ""
        ''' <summary>Property for Enable element</summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CClientCertificate
            Dim objInfo As New CClientCertificate

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Check object
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Identical
        ''' False:Nonidentical</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CClientCertificate) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Comparison is ordinal, so "" and "Off" are unequal
                ' even though IsEnable reads both as False.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Property for myEnable element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty or Nothing Enable reads as off and is left as it is.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If

                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnKerberos As Boolean)
                If blnKerberos = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    <XmlType(TypeName:="DistributedScanSetting")> _
    Public Class CDistributedScanSetting
        Private Const FUNC_STATUS_ON As String = "On"    ' Enabled status
        Private Const FUNC_STATUS_OFF As String = "Off"  ' Disabled status

        Private myEnable As String = FUNC_STATUS_OFF
        ''' <summary>Property for the Enable attribute</summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy Function
        ''' </summary>
        ''' <returns>Same object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDistributedScanSetting
            Dim objInfo As New CDistributedScanSetting

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Same
        ''' False:Not Same</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDistributedScanSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and this side's Enable must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Property for myEnable element</summary>
        ''' <value>Default value to Load.(Invalid)</value>
        ''' <returns>Default value to Load.(Invalid)</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads False. "", Nothing, "off" and any other text
                ' read True, which is the opposite default from the Is* getters in the other
                ' classes.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
