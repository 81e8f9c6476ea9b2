' Holds a device's address data as one XML-serializable object: abbreviation, group and
' program-key collections, a configuration object for each of those three, a default address
' setting, a copy configuration and program page name info. Every part is created in its field
' initializer, so a newly constructed instance has no part set to Nothing. Copy builds a fresh
' instance and fills each property with the matching part's own Copy. Equals walks the same nine
' parts in the same order and returns False at the first part whose Equals fails. Both methods
' dereference every part, so a property set to Nothing makes them throw NullReferenceException.
Imports System.Xml.Serialization

''' <summary>
''' The XmlType attribute puts the serialized type in the DataObjectV67.Device XML namespace, the
''' same namespace the other device objects use.
''' </summary>
<XmlType(Namespace:="DataObjectV67.Device")> _
Public Class CAddress
    '-----------------------------------------------------------------------------
    '    Property
    '-----------------------------------------------------------------------------
    Private myAbbrCollection As New Address.CAbbrCollection()
    Private myGroupAbbrCollection As New Address.CGroupAbbrCollection()
    Private myProgramKeyCollection As New Address.CProgramKeyCollection()
    ''' <summary>
    ''' Three separate CAddressConfiguration instances back the abbreviation, group and program-key
    ''' configurations, so changing one does not touch the other two.
    ''' </summary>
    Private myAbbrConfiguration As New Address.CAddressConfiguration()
    Private myGroupAbbrConfiguration As New Address.CAddressConfiguration()
    Private myProgramKeyConfiguration As New Address.CAddressConfiguration()
    Private myDefulatAddressSetting As New Address.CDefulatAddressSetting()
    Private myCopyConfiguration As New Address.CCopyConfiguration()
    Private myProgramPageNameInf As New Address.Parameter.CProgramPageNameInf()

    Public Property AbbrCollection() As Device.Address.CAbbrCollection
        Get
            Return (Me.myAbbrCollection)
        End Get
        Set(ByVal value As Device.Address.CAbbrCollection)
            ' The setter stores the value as given and makes no copy here, so pass the result of
            ' Copy when the caller keeps editing its own object.
            Me.myAbbrCollection = value
        End Set
    End Property
    Public Property GroupAbbrCollection() As Device.Address.CGroupAbbrCollection
        Get
            Return (Me.myGroupAbbrCollection)
        End Get
        Set(ByVal value As Device.Address.CGroupAbbrCollection)
            Me.myGroupAbbrCollection = value
        End Set
    End Property
    Public Property ProgramKeyCollection() As Device.Address.CProgramKeyCollection
        Get
            Return (Me.myProgramKeyCollection)
        End Get
        Set(ByVal value As Device.Address.CProgramKeyCollection)
            Me.myProgramKeyCollection = value
        End Set
    End Property
    Public Property AbbrConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return (Me.myAbbrConfiguration)
        End Get
        Set(ByVal value As Device.Address.CAddressConfiguration)
            Me.myAbbrConfiguration = value
        End Set
    End Property
    Public Property GroupAbbrConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return (Me.myGroupAbbrConfiguration)
        End Get
        Set(ByVal value As Device.Address.CAddressConfiguration)
            Me.myGroupAbbrConfiguration = value
        End Set
    End Property
    Public Property ProgramKeyConfiguration() As Device.Address.CAddressConfiguration
        Get
            Return (Me.myProgramKeyConfiguration)
        End Get
        Set(ByVal value As Device.Address.CAddressConfiguration)
            Me.myProgramKeyConfiguration = value
        End Set
    End Property
    Public Property DefulatAddressSetting() As Device.Address.CDefulatAddressSetting
        Get
            Return (Me.myDefulatAddressSetting)
        End Get
        Set(ByVal value As Device.Address.CDefulatAddressSetting)
            Me.myDefulatAddressSetting = value
        End Set
    End Property
    Public Property CopyConfiguration() As Device.Address.CCopyConfiguration
        Get
            Return (Me.myCopyConfiguration)
        End Get
        Set(ByVal value As Device.Address.CCopyConfiguration)
            Me.myCopyConfiguration = value
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '    Property (No XmlElement)
    '-----------------------------------------------------------------------------
    Public Property ProgramPageNameInf() As Device.Address.Parameter.CProgramPageNameInf
        Get
            Return (Me.myProgramPageNameInf)
        End Get
        Set(ByVal value As Device.Address.Parameter.CProgramPageNameInf)
            Me.myProgramPageNameInf = value
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '    Method (Public)
    '-----------------------------------------------------------------------------
    Public Function Copy() As CAddress
        ' Starts from a default instance and then overwrites all nine parts, so no default part
        ' survives into the result.
        Dim resObj As New CAddress()

        With resObj
            ' Each part is copied through its own Copy, so how deep the result goes depends on
            ' those part types.
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
            .CopyConfiguration = Me.CopyConfiguration.Copy() '2010/05/18 Ex template setting
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
        End With

        Return (resObj)
    End Function

    ''' <summary>
    ''' Takes a CAddress rather than Object, so it overloads Object.Equals instead of overriding it.
    ''' A call whose argument is typed as Object still uses the inherited reference comparison, and
    ''' GetHashCode is unchanged. Passing Nothing throws NullReferenceException at the first member
    ''' access inside the With block.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            ' Comparison order follows the fields, and the first part that differs returns False
            ' without comparing the rest.
            If (Me.AbbrCollection.Equals(.AbbrCollection) = False) Then Return (False)
            If (Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False) Then Return (False)
            If (Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False) Then Return (False)
            If (Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False) Then Return (False)
            If (Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False) Then Return (False)
            If (Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False) Then Return (False)
            If (Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False) Then Return (False)
            If (Me.CopyConfiguration.Equals(.CopyConfiguration) = False) Then Return (False)
            If (Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False) Then Return (False)
        End With

        ' Reached only when all nine parts report equal.
        Return (True)
    End Function

End Class
