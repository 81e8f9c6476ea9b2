' Holds the USB, IEEE1394, Ethernet, parallel and token-ring interface settings, plus a list of
' key records, as classes XmlSerializer can read and write. Each class with fields starts every
' string at "", and Copy builds a new instance holding the same string values. Equals compares
' fields ordinally in declaration order and stops at the first mismatch. CKeyList follows the
' CollectionBase pattern: Copy duplicates each CKey in order, Equals compares counts and then
' elements by position, and lookups such as IndexOf match by reference.
Namespace AdminSetting.InterfaceSetting

    ''' <summary>
    ''' The XmlType attribute puts this class in the interface-setting namespace. The parameterless
    ''' constructor and read/write properties let XmlSerializer create and fill it, and elements
    ''' missing from the XML keep their "" defaults.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB
        Private myEnable As String
        Private myVersion As String
        Private myTimeOut As String

#Region "Property"

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return (Me.myVersion)
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (Me.myTimeOut)
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' All three values start as "", so a new CUSB equals any other new CUSB.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myVersion = ""
            Me.myTimeOut = ""
        End Sub

        ''' <summary>
        ''' Only strings are copied, so the new object shares nothing that can change with this one.
        ''' </summary>
        Public Function Copy() As CUSB
            Dim objNewClass As New CUSB
            With objNewClass
                .Enable = Me.Enable
                .Version = Me.Version
                .TimeOut = Me.TimeOut
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Enable, Version and TimeOut are compared as exact text: "30" and "030" for TimeOut count
        ''' as different. The objInfo argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Version.Equals(.Version) = False Then
                    Return (False)
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' This class has no fields or properties, so XmlSerializer writes it as an empty element, and
    ''' every instance carries the same data.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

#Region "Constructor"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The empty With block sets nothing, so the result is just a new instance.
        ''' </summary>
        Public Function Copy() As CIEEE1394
            Dim objNewClass As New CIEEE1394
            With objNewClass
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Always returns True. The empty With block never reads objInfo, so even Nothing compares
        ''' equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            With objInfo
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' A typed CollectionBase list of CKey records. CollectionBase throws ArgumentNullException
    ''' when Nothing is added or set, and XmlSerializer uses the Integer Item and Add to read and
    ''' write the list.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits System.Collections.CollectionBase

#Region "Property"

        ''' <summary>
        ''' The index must lie between 0 and Count - 1, or ArgumentOutOfRangeException is thrown.
        ''' The getter's CType throws InvalidCastException for an object that is not a CKey and was
        ''' placed through IList.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                Return (CType(Me.List(index), CKey))
            End Get
            Set(ByVal Value As CKey)
                Me.List(index) = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region
#Region "Public method - Collection"

        ''' <summary>
        ''' Returns the index of the new element, which equals the old Count: the first key added
        ''' returns 0.
        ''' </summary>
        Public Function Add(ByVal value As CKey) As Integer
            Return CType((Me.List.Add(value)), Integer)
        End Function

        ''' <summary>
        ''' CKey does not override Object.Equals, so this finds only the same instance. A key with
        ''' identical fields that is a different object gives -1; Contains behaves the same way.
        ''' </summary>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' The index may range from 0 to Count; inserting at Count appends, and any elements after
        ''' the index move up.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first element that is the same reference. A key not in the list makes
        ''' CollectionBase throw ArgumentException.
        ''' </summary>
        Public Sub Remove(ByVal value As CKey)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CKey) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each key is duplicated with CKey.Copy in the original order, so changing a key in the
        ''' copy leaves the keys in this list unchanged.
        ''' </summary>
        Public Function Copy() As CKeyList
            Dim objNewClass As New CKeyList
            For nPos As Integer = 0 To Me.Count - 1
                objNewClass.Add(Me.Item(nPos).Copy)
            Next
            Copy = objNewClass
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count without reading any element. It then
        ''' compares keys at the same position with CKey.Equals, so the same keys in a different
        ''' order are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            ElseIf objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For nPos As Integer = 0 To Me.Count - 1
                If objInfo.Item(nPos).Equals(Me.Item(nPos)) = False Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' One key record made of four strings. Nothing here relates Length to the actual length of
    ''' StringInfo; both are stored exactly as they are set.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey
        Private myIndex As String
        Private myType As String
        Private myLength As String
        ''' <summary>
        ''' This field backs the StringInfo property. XmlSerializer names the XML element after the
        ''' public property, not after this field.
        ''' </summary>
        Private myString As String

#Region "Property"

        Public Property Index() As String
            Get
                Return (Me.myIndex)
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Length() As String
            Get
                Return (Me.myLength)
            End Get
            Set(ByVal Value As String)
                Me.myLength = Value
            End Set
        End Property

        Public Property StringInfo() As String
            Get
                Return (Me.myString)
            End Get
            Set(ByVal Value As String)
                Me.myString = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' The four strings start as "", so Copy and Equals can call methods on each of them from
        ''' the start.
        ''' </summary>
        Public Sub New()
            Me.myIndex = ""
            Me.myType = ""
            Me.myLength = ""
            Me.myString = ""
        End Sub

        ''' <summary>
        ''' All four fields are strings, so this field-by-field copy gives an independent key.
        ''' </summary>
        Public Function Copy() As CKey
            Dim objNewClass As New CKey
            With objNewClass
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Compares Index, Type, Length and StringInfo as text, in that order: Index "1" and "01"
        ''' are different. The objInfo argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return (False)
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.Length.Equals(.Length) = False Then
                    Return (False)
                End If
                If Me.StringInfo.Equals(.StringInfo) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Has the same six fields as CTokenRing, but it is a separate type. Passing a CTokenRing to
    ''' this Equals does not match the typed overload, so it falls to Object.Equals and compares
    ''' references.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet
        Private myEnable As String
        Private myType As String
        ''' <summary>
        ''' The MAC address is kept as entered, so the same address written in different letter case
        ''' makes Equals return False.
        ''' </summary>
        Private myMacAddress As String
        Private mySpeedConfig As String
        Private myCurrentSpeed As String
        Private myTimeOut As String

#Region "Property"

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return (Me.myMacAddress)
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return (Me.mySpeedConfig)
            End Get
            Set(ByVal Value As String)
                Me.mySpeedConfig = Value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return (Me.myCurrentSpeed)
            End Get
            Set(ByVal Value As String)
                Me.myCurrentSpeed = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (Me.myTimeOut)
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' The six strings start as "", which makes two new instances equal and means Equals never
        ''' reads a Nothing field on this side.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myType = ""
            Me.myMacAddress = ""
            Me.mySpeedConfig = ""
            Me.myCurrentSpeed = ""
            Me.myTimeOut = ""
        End Sub

        ''' <summary>
        ''' Every field is a string, so copying the six references produces an object that shares no
        ''' state that can change.
        ''' </summary>
        Public Function Copy() As CEthernet
            Dim objNewClass As New CEthernet
            With objNewClass
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Checks all six fields in order, including both SpeedConfig and CurrentSpeed, and returns
        ''' at the first difference. The objInfo argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEthernet) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.MacAddress.Equals(.MacAddress) = False Then
                    Return (False)
                End If
                If Me.SpeedConfig.Equals(.SpeedConfig) = False Then
                    Return (False)
                End If
                If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then
                    Return (False)
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Parallel-port settings stored as four strings; the shared Copy and Equals pattern applies.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel
        Private myEnable As String
        Private myMode As String
        Private myProductID As String
        Private myTimeOut As String

#Region "Property"

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return (Me.myMode)
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return (Me.myProductID)
            End Get
            Set(ByVal Value As String)
                Me.myProductID = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (Me.myTimeOut)
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' Enable, Mode, ProductID and TimeOut start as "", so Copy and Equals work on a new
        ''' object.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myMode = ""
            Me.myProductID = ""
            Me.myTimeOut = ""
        End Sub

        ''' <summary>
        ''' Copies the four string references into a new CParallel.
        ''' </summary>
        Public Function Copy() As CParallel
            Dim objNewClass As New CParallel
            With objNewClass
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
                .TimeOut = Me.TimeOut
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Compares the four fields as exact text in order; any single difference, such as a Mode
        ''' value in another letter case, gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Mode.Equals(.Mode) = False Then
                    Return (False)
                End If
                If Me.ProductID.Equals(.ProductID) = False Then
                    Return (False)
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Has the same fields and behaviour as CEthernet. Its Equals overload accepts only a
    ''' CTokenRing, so values are never compared across the two types.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing
        Private myEnable As String
        Private myType As String
        Private myMacAddress As String
        Private mySpeedConfig As String
        Private myCurrentSpeed As String
        Private myTimeOut As String

#Region "Property"

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return (Me.myMacAddress)
            End Get
            Set(ByVal Value As String)
                Me.myMacAddress = Value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return (Me.mySpeedConfig)
            End Get
            Set(ByVal Value As String)
                Me.mySpeedConfig = Value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return (Me.myCurrentSpeed)
            End Get
            Set(ByVal Value As String)
                Me.myCurrentSpeed = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (Me.myTimeOut)
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

#End Region
#Region "Constructor"

        ''' <summary>
        ''' The six fields start as "", so Equals can call String.Equals on every field of a new
        ''' instance.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myType = ""
            Me.myMacAddress = ""
            Me.mySpeedConfig = ""
            Me.myCurrentSpeed = ""
            Me.myTimeOut = ""
        End Sub

        ''' <summary>
        ''' Makes a new CTokenRing holding the same six strings; since strings cannot change,
        ''' nothing mutable is shared.
        ''' </summary>
        Public Function Copy() As CTokenRing
            Dim objNewClass As New CTokenRing
            With objNewClass
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Copy = objNewClass
        End Function

#End Region
#Region "Public method"

        ''' <summary>
        ''' Compares Enable, Type, MacAddress, SpeedConfig, CurrentSpeed and TimeOut ordinally in
        ''' that order and returns False at the first mismatch. The objInfo argument must not be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.MacAddress.Equals(.MacAddress) = False Then
                    Return (False)
                End If
                If Me.SpeedConfig.Equals(.SpeedConfig) = False Then
                    Return (False)
                End If
                If Me.CurrentSpeed.Equals(.CurrentSpeed) = False Then
                    Return (False)
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

    End Class

End Namespace
