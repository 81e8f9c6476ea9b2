' Defines XML-serializable value classes for the device's interface settings: Ethernet, IEEE 1394,
' parallel, token ring, USB and wireless, with WEP keys nested under wireless. Scalar settings are
' String fields that start as an empty string, so a fresh instance can be serialized or compared
' without Nothing checks. Each class pairs a Copy method, which builds a new instance field by
' field, with an Equals overload, which compares field by field using ordinal String.Equals and
' returns False at the first difference. Nested objects are handled by delegation: CWireless
' copies and compares its CWep, CWep does the same for its CKeyList, and CKeyList does it for each
' CKey in list order.
Imports System
Imports System.Xml.Serialization


Namespace AdminSetting.InterfaceSetting
    ''-----------------------------------------------------------------------------
    '' <summary>
    ''     DataObjectのIF設定用クラス
    '' </summary>
    '' <remarks>
    '' </remarks>
    ''-----------------------------------------------------------------------------
#Region "SerializeType Parameters"
    ''' <summary>
    ''' XmlType places this type in the given XML namespace when XmlSerializer writes or reads it.
    ''' The public read/write properties below are the values that travel through XML.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

        ''' <summary>
        ''' Every field starts as an empty string rather than Nothing, so Equals can call .Equals on
        ''' its own values straight after construction. Two New CEthernet instances therefore
        ''' compare equal.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""
        ''' <summary>
        ''' These are the string values meant for Type. The Type setter stores any string and does
        ''' not check it against them.
        ''' </summary>
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal Value As String)
                Me.mySpeedConfig = Value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                Me.myCurrentSpeed = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds an independent instance by copying all six properties. Strings are immutable, so
        ''' sharing the references gives the same result as copying the text.
        ''' </summary>
        Public Function Copy() As CEthernet
            Dim objInfo As New CEthernet
            With objInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads, not Overrides, is used here. Object.Equals(Object) keeps reference semantics,
        ''' so collection searches such as ArrayList.IndexOf do not use this method. The argument
        ''' must not be Nothing, because the first member access through the With block would throw
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEthernet) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive. For example, Enable "True" against
                ' "true" returns False here, before any later field is checked.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then
                    Return False
                End If
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Has no fields, so the XML element for it carries no values. Copy and Equals exist only to
    ''' match the pattern of the other interface classes.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

        '実体なし

        Public Function Copy() As CIEEE1394
            ' The copy is simply a new empty instance, because there is no state to carry over.
            Dim objInfo As New CIEEE1394
            With objInfo
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns True for any CIEEE1394 argument, because there is nothing to compare.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            With objInfo
            End With
            Return True
        End Function

    End Class

#End Region

    ''-----------------------------------------------------------------------------
    '' <summary>
    ''     DataObjectのIF設定用クラス
    '' </summary>
    '' <remarks>
    '' </remarks>
    ''-----------------------------------------------------------------------------
#Region "SerializeType Parameters"

    ''' <summary>
    ''' Holds one WEP key entry. All four values are kept as strings, so Index and Length are not
    ''' validated as numbers, and no relationship between Length and StringInfo is checked.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

        Private myIndex As String = ""
        Private myType As String = ""
        Private myLength As String = ""
        Private myString As String = ""

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Length() As String
            Get
                Return Me.myLength
            End Get
            Set(ByVal Value As String)
                Me.myLength = Value
            End Set
        End Property

        ''' <summary>
        ''' The public name StringInfo is backed by the field myString, so the XML element is named
        ''' StringInfo.
        ''' </summary>
        Public Property StringInfo() As String
            Get
                Return Me.myString
            End Get
            Set(ByVal Value As String)
                Me.myString = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new key with the same four strings. CKeyList.Copy relies on this to give each
        ''' copied list its own CKey objects.
        ''' </summary>
        Public Function Copy() As CKey
            Dim objInfo As New CKey
            With objInfo
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares all four fields ordinally, in declaration order. The argument must be
        ''' non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Length.Equals(.Length) Then
                    Return False
                End If
                If Not Me.StringInfo.Equals(.StringInfo) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

#End Region

#Region "SerializeType Parameters Collection"

    ''' <summary>
    ''' A typed wrapper over CollectionBase. The Integer indexer and the Add(CKey) method let
    ''' XmlSerializer write and read the list's elements as CKey.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits CollectionBase

        ''' <summary>
        ''' CType casts the stored Object back to CKey. An out-of-range index throws
        ''' ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                Return CType(Me.List(index), CKey)
            End Get
            Set(ByVal Value As CKey)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new key. For example, adding to a list of two
        ''' keys returns 2.
        ''' </summary>
        Public Function Add(ByVal value As CKey) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' The search uses Object.Equals, which CKey does not override, so it finds only the same
        ''' instance. A field-for-field copy returns -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Like IndexOf, Remove matches by reference. Removing a copy leaves the list unchanged.
        ''' </summary>
        Public Sub Remove(ByVal value As CKey)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKey) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Copies each key, not just the references, so editing a key in the copy does not affect
        ''' this list. Element order is preserved.
        ''' </summary>
        Public Function Copy() As CKeyList
            Dim objList As New CKeyList
            For i As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(i).Copy())
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Unlike the single-object Equals methods, this one returns False for a Nothing argument
        ''' instead of throwing. CWep.Equals relies on that when the other side's KeyList is
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch ends the comparison early. This also keeps the loop from indexing
            ' past the end of the shorter list.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Compares position by position, so the same keys in a different order count as
                ' unequal. For example, [A,B] against [B,A] fails at i = 0.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

#End Region

#Region "SerializeType Parameters"
    ''' <summary>
    ''' Parallel-port settings as four strings. Copy and Equals follow the same field-by-field
    ''' pattern as CEthernet.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

        Private myEnable As String = ""
        Private myMode As String = ""
        Private myProductID As String = ""
        Private myTimeOut As String = ""

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal Value As String)
                Me.myProductID = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies all four properties into a new instance, which shares no mutable state with this
        ''' one.
        ''' </summary>
        Public Function Copy() As CParallel
            Dim objInfo As New CParallel
            With objInfo
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
                .TimeOut = Me.TimeOut
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Ordinal comparison that stops at the first differing field. The argument must be
        ''' non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If
                If Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
#End Region

#Region "SerializeType Parameters"
    ''' <summary>
    ''' Same six fields as CEthernet, but without the type constants. The two classes are separate
    ''' types, so an Ethernet object and a token ring object cannot be passed to each other's
    ''' Equals.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing

        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return Me.mySpeedConfig
            End Get
            Set(ByVal Value As String)
                Me.mySpeedConfig = Value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return Me.myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                Me.myCurrentSpeed = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Field-by-field copy of all six strings.
        ''' </summary>
        Public Function Copy() As CTokenRing
            Dim objInfo As New CTokenRing
            With objInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Ordinal comparison of the six fields, stopping at the first mismatch. The argument must
        ''' be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                If Not Me.SpeedConfig.Equals(.SpeedConfig) Then
                    Return False
                End If
                If Not Me.CurrentSpeed.Equals(.CurrentSpeed) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
#End Region

#Region "SerializeType Parameters"
    ''' <summary>
    ''' USB settings. Version is stored as free text, so "2.0" and "2" compare unequal.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB

        Private myEnable As String = ""
        Private myVersion As String = ""
        Private myTimeOut As String = ""

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies the three strings into a new instance.
        ''' </summary>
        Public Function Copy() As CUSB
            Dim objInfo As New CUSB
            With objInfo
                .Enable = Me.Enable
                .Version = Me.Version
                .TimeOut = Me.TimeOut
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Ordinal comparison of Enable, Version and TimeOut. The argument must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Version.Equals(.Version) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

#End Region

#Region "SerializeType Parameters"
    ''' <summary>
    ''' WEP settings for the wireless interface, combining two strings with a nested list of keys.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

        Private myEnable As String = ""
        Private myUseKey As String = ""
        ''' <summary>
        ''' Created eagerly, so Copy and Equals can call KeyList members on a fresh instance. A
        ''' caller can still set KeyList to Nothing through the setter.
        ''' </summary>
        Private myKeyList As New CKeyList

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property UseKey() As String
            Get
                Return Me.myUseKey
            End Get
            Set(ByVal Value As String)
                Me.myUseKey = Value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the live list, so callers add keys to it directly. The setter
        ''' replaces the reference without copying.
        ''' </summary>
        Public Property KeyList() As CKeyList
            Get
                Return Me.myKeyList
            End Get
            Set(ByVal Value As CKeyList)
                Me.myKeyList = Value
            End Set
        End Property

        ''' <summary>
        ''' Produces a full copy: the strings plus a new CKeyList whose keys are themselves copies.
        ''' </summary>
        Public Function Copy() As CWep
            Dim objInfo As New CWep
            With objInfo
                .Enable = Me.Enable
                .UseKey = Me.UseKey
                ' Calls CKeyList.Copy rather than assigning the reference. Without it, the copy
                ' and the original would share and mutate one list.
                .KeyList = Me.KeyList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' The argument must be non-Nothing, because the With block accesses its members directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.UseKey.Equals(.UseKey) Then
                    Return False
                End If
                ' Delegates to CKeyList.Equals, which checks count and then each key in order. A
                ' Nothing KeyList on the other side yields False rather than an exception.
                If Not Me.KeyList.Equals(.KeyList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
#End Region

#Region "SerializeType Parameters"
    ''' <summary>
    ''' Wireless interface settings. Nine strings plus a nested CWep, which in turn holds the key
    ''' list, so a copy or comparison of this object reaches every CKey.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless

        Private myEnable As String = ""
        Private myType As String = ""
        Private mySsid As String = ""
        Private myChannel As String = ""
        Private myMode As String = ""
        Private myDataRate As String = ""
        Private myAuthenticationType As String = ""
        Private myMacAddress As String = ""
        Private myTimeOut As String = ""
        ''' <summary>
        ''' Created eagerly, so Copy and Equals can reach Wep and its KeyList on a new instance
        ''' without Nothing checks.
        ''' </summary>
        Private myWep As New CWep

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Ssid() As String
            Get
                Return Me.mySsid
            End Get
            Set(ByVal Value As String)
                Me.mySsid = Value
            End Set
        End Property

        Public Property Channel() As String
            Get
                Return Me.myChannel
            End Get
            Set(ByVal Value As String)
                Me.myChannel = Value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        Public Property DataRate() As String
            Get
                Return Me.myDataRate
            End Get
            Set(ByVal Value As String)
                Me.myDataRate = Value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return Me.myAuthenticationType
            End Get
            Set(ByVal Value As String)
                Me.myAuthenticationType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return Me.myMacAddress
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the given CWep by reference. Use Wep.Copy() first if the source object
        ''' will change later.
        ''' </summary>
        Public Property Wep() As CWep
            Get
                Return Me.myWep
            End Get
            Set(ByVal value As CWep)
                Me.myWep = value
            End Set
        End Property

        ''' <summary>
        ''' Copies the nine strings and deep-copies Wep through CWep.Copy, and through it
        ''' CKeyList.Copy and CKey.Copy.
        ''' </summary>
        Public Function Copy() As CWireless
            Dim objInfo As New CWireless
            With objInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .Ssid = Me.Ssid
                .Channel = Me.Channel
                .Mode = Me.Mode
                .DataRate = Me.DataRate
                .AuthenticationType = Me.AuthenticationType
                .MacAddress = Me.MacAddress
                .TimeOut = Me.TimeOut
                ' Without Copy here, the new object would share its WEP keys with the original.
                .Wep = Me.Wep.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the nine strings in order before the nested WEP data. The argument must be
        ''' non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Ssid.Equals(.Ssid) Then
                    Return False
                End If
                If Not Me.Channel.Equals(.Channel) Then
                    Return False
                End If
                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If
                If Not Me.DataRate.Equals(.DataRate) Then
                    Return False
                End If
                If Not Me.AuthenticationType.Equals(.AuthenticationType) Then
                    Return False
                End If
                If Not Me.MacAddress.Equals(.MacAddress) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                ' Runs last, after all cheaper string comparisons have passed, and walks the whole
                ' key list through CWep.Equals and CKeyList.Equals.
                If Not Me.Wep.Equals(.Wep) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
#End Region

End Namespace
