Option Explicit On
Option Strict On

Imports System
Imports System.Xml
Imports System.Xml.Serialization

#Region "CAddress"
''' <summary>
''' アドレス帳
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device")> _
Public Class CAddress
    ''' <summary>
    ''' There are nine backing fields, one per public property, and each must be non-Nothing
    ''' whenever Copy or Equals runs because both dereference it directly. Three fields share the
    ''' CAddressConfiguration type and differ only in which property they sit behind.
    ''' </summary>
    Private myAbbrCollection As Address.CAbbrCollection
    Private myGroupAbbrCollection As Address.CGroupAbbrCollection
    Private myProgramKeyCollection As Address.CProgramKeyCollection
    Private myAbbrConfiguration As Address.CAddressConfiguration
    Private myGroupAbbrConfiguration As Address.CAddressConfiguration
    Private myProgramKeyConfiguration As Address.CAddressConfiguration
    Private myDefulatAddressSetting As Address.CDefulatAddressSetting
    Private myCopyConfiguration As Address.CCopyConfiguration
    Private myProgramPageNameInf As Address.Parameter.CProgramPageNameInf

    ''' <summary>
    ''' アカウント[アドレス帳情報]ノード[アドレス帳(wn_addressBook)]
    ''' </summary>
    Public Property AbbrCollection() As Address.CAbbrCollection
        Get
            Return Me.myAbbrCollection
        End Get
        Set(ByVal Value As Address.CAbbrCollection)
            ' The setter stores whatever is passed, Nothing included, without validation.
            ' XmlSerializer writes deserialized parts through these setters, so an element missing
            ' from the XML leaves the constructor's empty instance in place.
            Me.myAbbrCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[アドレス帳情報]ノード[グループ情報(wn_groupAbbr)]
    ''' </summary>
    Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
        Get
            Return Me.myGroupAbbrCollection
        End Get
        Set(ByVal Value As Address.CGroupAbbrCollection)
            Me.myGroupAbbrCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[アドレス帳情報]ノード[プログラムキー(wn_programKey)]
    ''' </summary>
    Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
        Get
            Return Me.myProgramKeyCollection
        End Get
        Set(ByVal Value As Address.CProgramKeyCollection)
            Me.myProgramKeyCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[アドレス帳情報]ノード[共通(wn_commonAddressConfig)]
    ''' </summary>
    Public Property AbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[アドレス帳情報]ノード[各グループ宛先欄の個数制限]
    ''' </summary>
    Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myGroupAbbrConfiguration = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[アドレス帳情報]ノード[プログラムキー]
    ''' </summary>
    Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
        Get
            Return Me.myProgramKeyConfiguration
        End Get
        Set(ByVal Value As Address.CAddressConfiguration)
            Me.myProgramKeyConfiguration = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[複写情報]ノード[複写共通]
    ''' </summary>
    Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
        Get
            Return Me.myDefulatAddressSetting
        End Get
        Set(ByVal Value As Address.CDefulatAddressSetting)
            Me.myDefulatAddressSetting = Value
        End Set
    End Property
    ''' <summary>
    '''アカウント[複写/FAX]ノード[掲示物（eWB_SAP_CopyConfiguration）]
    ''' </summary>
    Public Property CopyConfiguration() As Address.CCopyConfiguration
        Get
            Return Me.myCopyConfiguration
        End Get
        Set(ByVal Value As Address.CCopyConfiguration)
            Me.myCopyConfiguration = Value
        End Set
    End Property
    ''' <summary>
    ''' アカウント[アドレス帳情報]ノード[プログラムキー]→[プログラムキー名称管理]
    ''' </summary>
    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return Me.myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            Me.myProgramPageNameInf = Value
        End Set
    End Property
    ''' <summary>
    ''' create instance
    ''' </summary>
    Public Sub New()
        ' Starting every part as a new empty instance gives XmlSerializer the public parameterless
        ' constructor it needs. It also makes Copy and Equals usable on a freshly built object.
        Me.myAbbrCollection = New Address.CAbbrCollection()
        Me.myGroupAbbrCollection = New Address.CGroupAbbrCollection()
        Me.myProgramKeyCollection = New Address.CProgramKeyCollection()
        Me.myAbbrConfiguration = New Address.CAddressConfiguration()
        Me.myGroupAbbrConfiguration = New Address.CAddressConfiguration()
        Me.myProgramKeyConfiguration = New Address.CAddressConfiguration()
        Me.myDefulatAddressSetting = New Address.CDefulatAddressSetting()
        Me.myCopyConfiguration = New Address.CCopyConfiguration()
        Me.myProgramPageNameInf = New Address.Parameter.CProgramPageNameInf()
    End Sub

    ''' <summary>
    ''' create copy of instance
    ''' </summary>
    ''' <returns>copy of instance data</returns>
    Public Overloads Function Copy() As CAddress
        ' The new object's constructor first creates nine empty parts. The With block then
        ' discards them by assigning copies of this object's parts, so how independent the result
        ' is depends on those parts' Copy methods.
        Dim dstCopy As New CAddress()

        With dstCopy
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
            .CopyConfiguration = Me.CopyConfiguration.Copy()
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy()
        End With

        ' Assigning to the function name is the VB way of setting the return value; here it acts
        ' as Return dstCopy.
        Copy = dstCopy
    End Function
    ''' <summary>
    ''' compare data
    ''' </summary>
    ''' <param name="objInfo">object to compare</param>
    ''' <returns>True:data is match.<br/>
    ''' False:data is not match.</returns>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        ' objInfo must not be Nothing, because the first dotted access through the With block
        ' would throw NullReferenceException. Because this is an overload and not an override, a
        ' call made with an Object-typed argument binds to Object.Equals and compares references
        ' instead.
        With objInfo
            ' Parts are compared in declaration order, and the first difference returns False at
            ' once without examining the later parts. Each comparison uses this object's part as
            ' the receiver, so that part's Equals decides how a Nothing on the other side is
            ' treated.
            If (Me.AbbrCollection.Equals(.AbbrCollection) = False) Then
                Return False
            End If
            If (Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False) Then
                Return False
            End If
            If (Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False) Then
                Return False
            End If
            If (Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False) Then
                Return False
            End If
            If (Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False) Then
                Return False
            End If
            If (Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False) Then
                Return False
            End If
            If (Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False) Then
                Return False
            End If
            If (Me.CopyConfiguration.Equals(.CopyConfiguration) = False) Then
                Return False
            End If
            If (Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False) Then
                Return False
            End If
        End With
        ' This line is reached only when all nine parts report equal.
        Return True
    End Function
End Class
#End Region
