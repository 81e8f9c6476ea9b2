' Collects a device's address data into one XML-serializable object. It holds AbbrCollection,
' GroupAbbrCollection and ProgramKeyCollection, a CAddressConfiguration for each, default address
' settings, a copy configuration and program page names. Every member is created with the object,
' so a new instance is never missing a part. Copy builds a new CAddress by calling Copy on each of
' the nine members. Equals compares the same members in the same order and returns False at the
' first that differs. Both methods rely on each member type's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter
''' <summary>
''' アドレスオブジェクト
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device")> _
Public Class CAddress

#Region "プロパティー"
    '__2008.10.09__軽薄短小__省資源検討__start
    Private myAbbrCollection As New CAbbrCollection
    Private myGroupAbbrCollection As New CGroupAbbrCollection
    Private myProgramKeyCollection As New CProgramKeyCollection
    ''' <summary>
    ''' The three configuration members share the type CAddressConfiguration but are separate
    ''' instances. Setting one never changes the others unless the same object is assigned to two of
    ''' them.
    ''' </summary>
    Private myAbbrConfiguration As New CAddressConfiguration
    Private myGroupAbbrConfiguration As New CAddressConfiguration
    Private myProgramKeyConfiguration As New CAddressConfiguration
    ''' <summary>
    ''' The property, not the field, gives the serialized element its name, since XmlSerializer uses
    ''' public property names. Renaming DefulatAddressSetting would change the XML form.
    ''' </summary>
    Private myDefulatAddressSetting As New CDefulatAddressSetting
    Private myCopyConfiguration As New CCopyConfiguration
    Private myProgramPageNameInf As New CProgramPageNameInf
    '__2008.10.09__軽薄短小__省資源検討__end


    Public Property AbbrCollection() As CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal Value As CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property

    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property

    Public Property ProgramKeyCollection() As CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal Value As CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property

    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property
    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property
    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property

    Public Property DefulatAddressSetting() As CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal Value As CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property
    Public Property ProgramPageNameInf() As CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' A public parameterless constructor lets XmlSerializer create instances when reading XML.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region "compare"
    Public Function Copy() As CAddress
        ' Each default member of the new object is replaced by the copy returned from the matching
        ' member of this instance.
        Dim objAddress As New CAddress
        With objAddress
            '__2008.10.09__軽薄短小__省資源検討__start

            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            ' Called without parentheses, which Visual Basic allows for a parameterless method; it
            ' behaves the same as the other Copy() calls.
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy
            .CopyConfiguration = Me.CopyConfiguration.Copy()
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
            '__2008.10.09__軽薄短小__省資源検討__end
        End With
        Return objAddress
    End Function

    ''' <summary>
    ''' The argument must not be Nothing, and each member of this instance must be set, because
    ''' every check calls Equals on this side's member.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            '__2008.10.09__軽薄短小__省資源検討__start
            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then Return False
            ' Checks run in declaration order and stop at the first difference, so later members
            ' are not compared once one differs.
            If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then Return False
            If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then Return False
            If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then Return False
            If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then Return False
            If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then Return False
            If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then Return False
            If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then Return False
            If Not Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) Then Return False
            '__2008.10.09__軽薄短小__省資源検討__end
        End With

        ' Reached only when all nine members compared equal.
        Return True
    End Function
#End Region

End Class
