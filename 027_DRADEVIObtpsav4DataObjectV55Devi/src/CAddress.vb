''' <summary>
''' ˜ATƒfƒtƒHƒ‹ƒgƒf[ƒ^ƒNƒ‰ƒX
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device")>
Public Class CAddress
	''' <summary>
	''' Every member starts as a new empty object, so a fresh CAddress has no Nothing members. Copy
	''' and Equals call into each member unchecked and raise NullReferenceException if a setter has
	''' stored Nothing.
	''' </summary>
	Private myAbbrCollection As New Address.CAbbrCollection
	Private myGroupAbbrCollection As New Address.CGroupAbbrCollection
	Private myProgramKeyCollection As New Address.CProgramKeyCollection
       ''' <summary>
       ''' The three address configurations share one type but are separate instances, so editing
       ''' one leaves the others unchanged.
       ''' </summary>
       Private myAbbrConfiguration As New Address.CAddressConfiguration
       Private myGroupAbbrConfiguration As New Address.CAddressConfiguration
       Private myProgramKeyConfiguration As New Address.CAddressConfiguration
	Private myDefulatAddressSetting As New Address.CDefulatAddressSetting
	Private myCopyConfiguration As New Address.CCopyConfiguration
       Private myProgramPageNameInf As New Address.Parameter.CProgramPageNameInf

       '’Ê{—pƒAƒhƒŒƒX’Œêƒf[ƒ^
       Public Property AbbrCollection() As Address.CAbbrCollection
           Get
               ' Getters hand out the held object itself, not a copy, so changes made through it
               ' change this CAddress; call Copy for a detached value.
               Return myAbbrCollection
           End Get
           Set(ByVal Value As Address.CAbbrCollection)
               ' Setters keep the reference passed in, which stays shared with the caller until it
               ' is replaced.
               myAbbrCollection = Value
           End Set
       End Property
       'ƒOƒ‹[ƒvƒAƒhƒŒƒX’Œêƒf[ƒ^
       Public Property GroupAbbrCollection() As Address.CGroupAbbrCollection
           Get
               Return myGroupAbbrCollection
           End Get
           Set(ByVal Value As Address.CGroupAbbrCollection)
               myGroupAbbrCollection = Value
           End Set
       End Property
       'ƒvƒƒOƒ‰ƒ€ƒL[ƒf[ƒ^
       Public Property ProgramKeyCollection() As Address.CProgramKeyCollection
           Get
               Return myProgramKeyCollection
           End Get
           Set(ByVal Value As Address.CProgramKeyCollection)
               myProgramKeyCollection = Value
           End Set
       End Property
       '’Ê{—pƒAƒhƒŒƒX’Œêİ’èƒf[ƒ^
       Public Property AbbrConfiguration() As Address.CAddressConfiguration
           Get
               Return myAbbrConfiguration
           End Get
           Set(ByVal Value As Address.CAddressConfiguration)
               myAbbrConfiguration = Value
           End Set
       End Property
       'ƒOƒ‹[ƒvƒAƒhƒŒƒX’Œêİ’èƒf[ƒ^
       Public Property GroupAbbrConfiguration() As Address.CAddressConfiguration
           Get
               Return myGroupAbbrConfiguration
           End Get
           Set(ByVal Value As Address.CAddressConfiguration)
               myGroupAbbrConfiguration = Value
           End Set
       End Property
       'ƒvƒƒOƒ‰ƒ€ƒL[İ’èƒf[ƒ^
       Public Property ProgramKeyConfiguration() As Address.CAddressConfiguration
           Get
               Return myProgramKeyConfiguration
           End Get
           Set(ByVal Value As Address.CAddressConfiguration)
               myProgramKeyConfiguration = Value
           End Set
       End Property
       '‰Šúİ’èƒf[ƒ^
       Public Property DefulatAddressSetting() As Address.CDefulatAddressSetting
           Get
               Return myDefulatAddressSetting
           End Get
           Set(ByVal Value As Address.CDefulatAddressSetting)
               myDefulatAddressSetting = Value
           End Set
       End Property
       'ƒRƒsȩÚ°Ñİ’èƒf[ƒ^
       Public Property CopyConfiguration() As Address.CCopyConfiguration
           Get
               Return myCopyConfiguration
           End Get
           Set(ByVal Value As Address.CCopyConfiguration)
               myCopyConfiguration = Value
           End Set
       End Property
       'ƒvƒƒOƒ‰ƒ€ƒvƒƒA[ƒhƒy[ƒWƒtƒBƒ‹ƒ^É–¼Ì
       Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
           Get
               Return myProgramPageNameInf
           End Get
           Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
               myProgramPageNameInf = Value
           End Set
       End Property
       ''' <summary>
       ''' XmlSerializer needs a public parameterless constructor to rebuild the object from XML.
       ''' </summary>
       Public Sub New()
       End Sub

       ''' <summary>
       ''' The new CAddress first builds its own default members, which are then replaced by copies
       ''' of this one's. How deep each copy goes is set by that member's own Copy.
       ''' </summary>
       Public Function Copy() As CAddress
           Dim objInfo As New CAddress
           With objInfo
               .AbbrCollection = Me.AbbrCollection.Copy
               .GroupAbbrCollection = Me.GroupAbbrCollection.Copy
               .ProgramKeyCollection = Me.ProgramKeyCollection.Copy
               .AbbrConfiguration = Me.AbbrConfiguration.Copy
               .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
               .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
               .DefulatAddressSetting = Me.DefulatAddressSetting.Copy
               .CopyConfiguration = Me.CopyConfiguration.Copy
               .ProgramPageNameInf = Me.ProgramPageNameInf.Copy
           End With

           Return objInfo
       End Function

       ''' <summary>
       ''' Compares the nine members in declaration order and stops at the first difference. The
       ''' argument is not checked, so Nothing raises NullReferenceException on the first member.
       ''' Because this is an overload, it is skipped when the argument is typed Object.
       ''' </summary>
       Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
           With objInfo
               If AbbrCollection.Equals(.AbbrCollection) = False Then Return False
               If GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then Return False
               If ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then Return False
               If AbbrConfiguration.Equals(.AbbrConfiguration) = False Then Return False
               If GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then Return False
               If ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then Return False
               If DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then Return False
               If CopyConfiguration.Equals(.CopyConfiguration) = False Then Return False
               If ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then Return False

           End With
           ' Reached only when all nine members compared equal.
           Return True
       End Function
   End Class
