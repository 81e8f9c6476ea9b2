' Defines serializable value objects for user-authentication parameters: a middle-server
' authentication and its controls, NDS and NTLM details, numeric limits, pattern groups and their
' selection, the CPrintEasyAuthentication server setting, search-attribute credentials, selection
' choices and reconnect timing. Each class keeps its values in fields initialised to fixed
' defaults and exposes them as properties for XmlSerializer. Copy builds a new instance and calls
' Copy on every nested object. An Equals overload compares fields in a fixed order and returns
' False at the first mismatch. On/Off flags are stored as strings and read through XmlIgnore
' Boolean properties, so only the string form reaches XML. The two list classes wrap
' CollectionBase, cloning elements one by one and comparing them by position.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
   ''' <summary>
   ''' Pairs a title with a CExtensionSetting. The nested setting is created up front, so Copy and
   ''' Equals can call into it without a null check.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute (Namespace:="DataObjectV521.Device.UserAuth.Parameter")> _
   Public Class CMiddleServerAuthentication
#Region " Member Variables "
      ''' <summary>
      ''' Title defaults to an empty string and the nested setting to a new CExtensionSetting, so a
      ''' fresh instance equals another fresh instance.
      ''' </summary>
      Private myTitle As String = ""
      Private myExtensionSetting As CExtensionSetting = New CExtensionSetting
#End Region

#Region " Properties "
      Public Property Title() As String
         Get
            Return myTitle
         End Get
         Set( ByVal Value As String )
            myTitle = Value
         End Set
      End Property

      Public Property ExtensionSetting() As CExtensionSetting
         Get
            Return myExtensionSetting
         End Get
         Set( ByVal Value As CExtensionSetting )
            myExtensionSetting = Value
         End Set
      End Property
#End Region

#Region " Methods"
      Public Function Copy() As CMiddleServerAuthentication
         Dim objMiddleServerAuthenticate As New CMiddleServerAuthentication
         With objMiddleServerAuthenticate
            .Title = Me.Title
            ' ExtensionSetting is copied through its own Copy, so the duplicate does not share the
            ' nested object, and later edits to one leave the other unchanged.
            .ExtensionSetting = Me.ExtensionSetting.Copy()
         End With
         Return objMiddleServerAuthenticate
      End Function

      Public Function Equals( ByVal objInfo As CMiddleServerAuthentication ) As Boolean
         With objInfo
            ' Title is checked first, and ExtensionSetting only if the titles match. Both sides
            ' must be non-Nothing, including objInfo itself and each object's ExtensionSetting.
            If ( Me.Title.Equals( objInfo.Title ) = False ) Then
               Return False
            ElseIf ( Me.ExtensionSetting.Equals( objInfo.ExtensionSetting ) = False ) Then
               Return False
            End If

         End With
         Return True
      End Function

#End Region
   End Class

   ''' <summary>
   ''' Describes one middle-server control: six identifying strings plus one instance of every
   ''' control kind. All control objects exist from construction whatever Type holds, and Copy and
   ''' Equals treat every one of them.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute (Namespace:="DataObjectV521.Device.UserAuth.Parameter")> _
   Public Class CMiddleServerControl
#Region " Member Variables "
      ''' <summary>
      ''' All six identifying strings start empty, so Equals can call String.Equals on them for a
      ''' new instance.
      ''' </summary>
      Private myName As String = ""
      Private myCustomName As String = ""
      Private myMessage As String = ""
      Private myId As String = ""
      Private myEditType As String = ""
      Private myType As String = ""

      ' Control Type Setting
      Private myStringControl As CStringInputControl = New CStringInputControl
      Private myNumericControl As CNumericControl = New CNumericControl
      Private myToggleControl As CToggleControl = New CToggleControl
      Private myDateAndTimeControl As CDateAndTimeControl = New CDateAndTimeControl
      Private myTextControl As CTextControl = New CTextControl
      Private myStaticSelectionControl As CStaticSelectionControl = New CStaticSelectionControl
      Private myStaticMultipleSelectionControl As CStaticMultipleSelectionControl = New CStaticMultipleSelectionControl
      ''' <summary>
      ''' LayerStringControl and SearchStringControl are two separate CStringControl instances, so a
      ''' change made through one never shows in the other.
      ''' </summary>
      Private myLayerStringControl As CStringControl = New CStringControl
      Private mySearchStringControl As CStringControl = New CStringControl

#End Region

#Region " Properties "
      Public Property Name() As String
         Get
            Return myName
         End Get
         Set( ByVal Value As String )
            myName = Value
         End Set
      End Property

      Public Property CustomName() As String
         Get
            Return myCustomName
         End Get
         Set( ByVal Value As String )
            myCustomName = Value
         End Set
      End Property

      Public Property Message() As String
         Get
            Return myMessage
         End Get
         Set( ByVal Value As String )
            myMessage = Value
         End Set
      End Property

      Public Property Id() As String
         Get
            Return myId
         End Get
         Set( ByVal Value As String )
            myId = Value
         End Set
      End Property

      Public Property EditType() As String
         Get
            Return myEditType
         End Get
         Set( ByVal Value As String )
            myEditType = Value
         End Set
      End Property

      Public Property Type() As String
         Get
            Return myType
         End Get
         Set( ByVal Value As String )
            myType = Value
         End Set
      End Property

      Public Property StringControl() As CStringInputControl
         Get
            Return myStringControl
         End Get
         Set( ByVal Value As CStringInputControl )
            myStringControl = Value
         End Set
      End Property

      Public Property NumericControl() As CNumericControl
         Get
            Return myNumericControl
         End Get
         Set( ByVal Value As CNumericControl )
            myNumericControl = Value
         End Set
      End Property

      Public Property ToggleControl() As CToggleControl
         Get
            Return myToggleControl
         End Get
         Set( ByVal Value As CToggleControl )
            myToggleControl = Value
         End Set
      End Property

      Public Property DateAndTimeControl() As CDateAndTimeControl
         Get
            Return myDateAndTimeControl
         End Get
         Set( ByVal Value As CDateAndTimeControl )
            myDateAndTimeControl = Value
         End Set
      End Property

      Public Property TextControl() As CTextControl
         Get
            Return myTextControl
         End Get
         Set( ByVal Value As CTextControl )
            myTextControl = Value
         End Set
      End Property

      Public Property StaticSelectionControl() As CStaticSelectionControl
         Get
            Return myStaticSelectionControl
         End Get
         Set( ByVal Value As CStaticSelectionControl )
            myStaticSelectionControl = Value
         End Set
      End Property

      Public Property StaticMultipleSelectionControl() As CStaticMultipleSelectionControl
         Get
            Return myStaticMultipleSelectionControl
         End Get
         Set( ByVal Value As CStaticMultipleSelectionControl )
            myStaticMultipleSelectionControl = Value
         End Set
      End Property

      Public Property LayerStringControl() As CStringControl
         Get
            Return myLayerStringControl
         End Get
         Set( ByVal Value As CStringControl )
            myLayerStringControl = Value
         End Set
      End Property

      Public Property SearchStringControl() As CStringControl
         Get
            Return mySearchStringControl
         End Get
         Set( ByVal Value As CStringControl )
            mySearchStringControl = Value
         End Set
      End Property
#End Region

#Region " Methods "
      Public Function Copy() As CMiddleServerControl
         Dim objMiddleServerControl As New CMiddleServerControl
         With objMiddleServerControl
            .Name = Me.Name
            .CustomName = Me.CustomName
            .Message = Me.Message
            .Id = Me.Id
            .EditType = Me.EditType
            .Type = Me.Type
            ' Each control is duplicated through its own Copy rather than assigned, so the new
            ' instance gets its own control objects instead of sharing these references.
            .StringControl = Me.StringControl.Copy()
            .NumericControl = Me.NumericControl.Copy()
            .ToggleControl = Me.ToggleControl.Copy()
            .DateAndTimeControl = Me.DateAndTimeControl.Copy()
            .TextControl = Me.TextControl.Copy()
            .StaticSelectionControl = Me.StaticSelectionControl.Copy()
            .StaticMultipleSelectionControl = Me.StaticMultipleSelectionControl.Copy()
            ' The layer and search string controls are copied separately, so the copy keeps two
            ' distinct CStringControl objects, as the source does.
            .LayerStringControl = Me.LayerStringControl.Copy()
            .SearchStringControl = Me.SearchStringControl.Copy()
         End With
         Return objMiddleServerControl
      End Function


      ''' <summary>
      ''' Compares the six strings first, then the nine controls through their own Equals in
      ''' declaration order, returning False at the first mismatch. Controls are compared whatever
      ''' Type holds, so two controls differing only in NumericControl are unequal. objInfo must not
      ''' be Nothing.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CMiddleServerControl ) As Boolean
         With objInfo
            If Me.Name.Equals( objInfo.Name ) = False Then
               Return False
            ElseIf Me.CustomName.Equals( objInfo.CustomName ) = False Then
               Return False
            ElseIf Me.Message.Equals( objInfo.Message ) = False Then
               Return False
            ElseIf Me.Id.Equals( objInfo.Id ) = False Then
               Return False
            ElseIf Me.EditType.Equals( objInfo.EditType ) = False Then
               Return False
            ElseIf Me.Type.Equals( objInfo.Type ) = False Then
               Return False
            ElseIf Me.StringControl.Equals( objInfo.StringControl ) = False Then
               Return False
            ElseIf Me.NumericControl.Equals( objInfo.NumericControl ) = False Then
               Return False
            ElseIf Me.ToggleControl.Equals( objInfo.ToggleControl ) = False Then
               Return False
            ElseIf Me.DateAndTimeControl.Equals( objInfo.DateAndTimeControl ) = False Then
               Return False
            ElseIf Me.TextControl.Equals( objInfo.TextControl ) = False Then
               Return False
            ElseIf Me.StaticSelectionControl.Equals( objInfo.StaticSelectionControl ) = False Then
               Return False
            ElseIf Me.StaticMultipleSelectionControl.Equals( objInfo.StaticMultipleSelectionControl ) = False Then
               Return False
            ElseIf Me.LayerStringControl.Equals( objInfo.LayerStringControl ) = False Then
               Return False
            ElseIf Me.SearchStringControl.Equals( objInfo.SearchStringControl ) = False Then
               Return False
            End If

         End With
         Return True
      End Function

#End Region
   End Class

   ''' <summary>
   ''' Holds NDS tree and context strings. Unlike most classes here, its XmlType gives a fixed
   ''' TypeName and no namespace of its own, so it serializes under the name NdsInfo.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute( TypeName:="NdsInfo" )> _
   Public Class CNdsInfo
#Region " Member Variables "
      Private myNdsTree As String = ""
      Private myNdsContext As String = ""
#End Region

#Region " Properties "
      Public Property NdsTree() As String
         Get
            Return myNdsTree
         End Get
         Set( ByVal Value As String )
            myNdsTree = Value
         End Set
      End Property

      Public Property NdsContext() As String
         Get
            Return myNdsContext
         End Get
         Set( ByVal Value As String )
            myNdsContext = Value
         End Set
      End Property
#End Region

#Region " Methods "
      ''' <summary>
      ''' Both strings are assigned directly to a new instance, and as immutable values they need no
      ''' further copying.
      ''' </summary>
      Public Function Copy() As CNdsInfo
         Dim objNdsInfo As New CNdsInfo
         With objNdsInfo
            .NdsTree = Me.NdsTree
            .NdsContext = Me.NdsContext
         End With
         Return objNdsInfo
      End Function

      ''' <summary>
      ''' The tree is compared before the context with ordinal string equality. Both strings start
      ''' empty, so two new instances compare equal.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CNdsInfo ) As Boolean
         With objInfo
            If ( Me.NdsTree.Equals( objInfo.NdsTree ) = False ) Then
               Return False
            ElseIf ( Me.NdsContext.Equals( objInfo.NdsContext ) = False ) Then
               Return False
            End If

         End With
         Return True
      End Function

#End Region
   End Class

   ''' <summary>
   ''' Wraps a single NTLM domain string under the XML type name NtlmInfo, again with no namespace
   ''' set.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute( TypeName:="NtlmInfo" )> _
   Public Class CNtlmInfo
#Region " Member Variables "
      Private myNtlmDomain As String = ""
#End Region

#Region " Properties "
      Public Property NtlmDomain() As String
         Get
            Return myNtlmDomain
         End Get
         Set( ByVal Value As String )
            myNtlmDomain = Value
         End Set
      End Property
#End Region

#Region " Methods "
      Public Function Copy() As CNtlmInfo
         Dim objNtlmInfo As New CNtlmInfo
         With objNtlmInfo
            .NtlmDomain = Me.NtlmDomain
         End With
         Return objNtlmInfo
      End Function

      ''' <summary>
      ''' A single ordinal comparison of the domain decides the result, so "ABC" and "abc" are
      ''' unequal.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CNtlmInfo ) As Boolean
         With objInfo
            If ( Me.NtlmDomain.Equals( objInfo.NtlmDomain ) = False ) Then
               Return False
            End If

         End With
         Return True
      End Function

#End Region
   End Class

   ''' <summary>
   ''' Keeps a value, a display type and minimum and maximum bounds, all as strings. Nothing here
   ''' parses them or checks that Value lies between Min and Max.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute (Namespace:="DataObjectV521.Device.UserAuth.Parameter")> _
   Public Class CNumericControl
#Region " Member Variables "
      Private myValue As String = ""
      Private myDisplayType As String = ""
      Private myMin As String = ""
      Private myMax As String = ""
#End Region

#Region " Properties "
      Public Property Value() As String
         Get
            Return myValue
         End Get
         Set( ByVal Value As String )
            myValue = Value
         End Set
      End Property

      Public Property DisplayType() As String
         Get
            Return myDisplayType
         End Get
         Set( ByVal Value As String )
            myDisplayType = Value
         End Set
      End Property

      Public Property Min() As String
         Get
            Return myMin
         End Get
         Set( ByVal Value As String )
            myMin = Value
         End Set
      End Property

      Public Property Max() As String
         Get
            Return myMax
         End Get
         Set( ByVal Value As String )
            myMax = Value
         End Set
      End Property
#End Region

#Region " Methods "
      ''' <summary>
      ''' Values are copied as they stand, with no parsing, so an empty Min or Max stays empty in
      ''' the copy.
      ''' </summary>
      Public Function Copy() As CNumericControl
         Dim objNumericControl As New CNumericControl
         With objNumericControl
            .Value = Me.Value
            .DisplayType = Me.DisplayType
            .Min = Me.Min
            .Max = Me.Max
         End With
         Return objNumericControl
      End Function

      ''' <summary>
      ''' Bounds are compared as text, not numbers, so Min "5" against Min "05" makes two controls
      ''' unequal.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CNumericControl ) As Boolean
         With objInfo
            If Me.Value.Equals( objInfo.Value ) = False Then
               Return False
            ElseIf Me.DisplayType.Equals( objInfo.DisplayType ) = False Then
               Return False
            ElseIf Me.Min.Equals( objInfo.Min ) = False Then
               Return False
            ElseIf Me.Max.Equals( objInfo.Max ) = False Then
               Return False
            End If

         End With
         Return True
      End Function

#End Region
   End Class

   ''' <summary>
   ''' Typed CollectionBase list of CPatternSetting, serialized under the type name PatternList. The
   ''' inner list keeps insertion order, which Equals depends on.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute( TypeName:="PatternList" )> _
   Public Class CPatternList
      Inherits System.Collections.CollectionBase

#Region " Properties "

      ''' <summary>
      ''' The cast holds for items added through this class, because every entry point accepts only
      ''' CPatternSetting. An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
      ''' </summary>
      Default Public Property Item( ByVal index As Integer ) As CPatternSetting
         Get
            Return CType( Me.List( index ), CPatternSetting )
         End Get
         Set( ByVal Value As CPatternSetting )
            Me.List( index ) = Value
         End Set
      End Property

#End Region

#Region " Methods "

      ''' <summary>
      ''' Returns the index of the appended item. CollectionBase validation refuses Nothing with
      ''' ArgumentNullException.
      ''' </summary>
      Public Function Add( ByVal value As CPatternSetting ) As Integer
         Return Me.List.Add( value )
      End Function

      ''' <summary>
      ''' IndexOf, Contains and Remove match by reference through Object.Equals, which
      ''' CPatternSetting does not override. A value-equal copy is therefore not found:
      ''' Contains(x.Copy()) returns False.
      ''' </summary>
      Public Function IndexOf( ByVal value As CPatternSetting ) As Integer
         Return Me.List.IndexOf( value )
      End Function

      Public Sub Insert( ByVal index As Integer, ByVal value As CPatternSetting )
         Me.List.Insert( index, value )
      End Sub

      ''' <summary>
      ''' Remove throws ArgumentException when the value is not in the list, because CollectionBase
      ''' looks it up by reference before removing it.
      ''' </summary>
      Public Sub Remove( ByVal value As CPatternSetting )
         Me.List.Remove( value )
      End Sub

      Public Function Contains( ByVal value As CPatternSetting ) As Boolean
         Return Me.List.Contains( value )
      End Function

      ''' <summary>
      ''' Builds a new list of element copies in the same order, so editing a setting in the copy
      ''' leaves this list untouched.
      ''' </summary>
      Public Function Copy() As CPatternList
         Dim objPatternList As New CPatternList
         For i As Integer = 0 To Me.Count - 1
            objPatternList.Add( Me.Item( i ).Copy )
         Next
         Return objPatternList
      End Function

      ''' <summary>
      ''' Nothing or a different Count returns False at once. Otherwise elements are matched
      ''' pairwise by index, so two empty lists are equal and reordered lists are not.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPatternList ) As Boolean
         If ( objInfo Is Nothing ) Then
            Return False
         ElseIf ( objInfo.Count <> Me.Count ) Then
            Return False
         Else
            For i As Integer = 0 To Me.Count - 1
               If ( objInfo.Item( i ).Equals( Me.Item( i ) ) = False ) Then
                  Return False
               End If
            Next
         End If
         Return True
      End Function
#End Region

   End Class

   ''' <summary>
   ''' One pattern made of three group strings, each written as an XML element named after its
   ''' property. Copy and Equals cover all three.
   ''' </summary>
   Public Class CPatternSetting
      Private myGroup1 As String = ""
      Private myGroup2 As String = ""
      Private myGroup3 As String = ""

      <Xml.Serialization.XmlElement( ElementName:="Group1" )> _
      Public Property Group1() As String
         Get
            Return myGroup1
         End Get
         Set( ByVal Value As String )
            myGroup1 = Value
         End Set
      End Property

      <Xml.Serialization.XmlElement( ElementName:="Group2" )> _
      Public Property Group2() As String
         Get
            Return myGroup2
         End Get
         Set( ByVal Value As String )
            myGroup2 = Value
         End Set
      End Property
      <Xml.Serialization.XmlElement( ElementName:="Group3" )> _
      Public Property Group3() As String
         Get
            Return myGroup3
         End Get
         Set( ByVal Value As String )
            myGroup3 = Value
         End Set
      End Property

      ''' <summary>
      ''' All three groups are assigned to a fresh instance, so edits to the copy leave the source
      ''' unchanged.
      ''' </summary>
      Public Function Copy() As CPatternSetting
         Dim objGroupPattern As New CPatternSetting
         With objGroupPattern
            .Group1 = Me.Group1
            .Group2 = Me.Group2
            .Group3 = Me.Group3
         End With
         Return objGroupPattern
      End Function

      ''' <summary>
      ''' Groups are compared in the order 1, 2, 3 with ordinal equality, stopping at the first
      ''' difference. objInfo must not be Nothing.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPatternSetting ) As Boolean
         With objInfo
            If Not Me.Group1.Equals( objInfo.Group1 ) Then
               Return False
            ElseIf Not Me.Group2.Equals( objInfo.Group2 ) Then
               Return False
            ElseIf Not Me.Group3.Equals( objInfo.Group3 ) Then
               Return False
            End If
         End With
         Return True
      End Function
   End Class

   ''' <summary>
   ''' Holds a pattern choice for copy and one for scan. The Select_ constants list the names used,
   ''' but the setters accept any string.
   ''' </summary>
   Public Class CPatternSettingSelect

      ''' <summary>
      ''' Both choices start at Select_Basic. The initialisers may use that constant though it is
      ''' declared below, because constants are resolved at compile time.
      ''' </summary>
      Private myCopy As String = Select_Basic
      Private myScan As String = Select_Basic

      Public Const Select_Full As String = "Full"
      Public Const Select_Standard As String = "Standard"
      Public Const Select_Basic As String = "Basic"
      Public Const Select_Custom1 As String = "Custom1"
      Public Const Select_Custom2 As String = "Custom2"
      Public Const Select_Custom3 As String = "Custom3"

      ''' <summary>
      ''' Named ForCopy because a property cannot share its name with the Copy method. The
      ''' XmlElement attribute still writes it as Copy.
      ''' </summary>
      <Xml.Serialization.XmlElement( ElementName:="Copy" )> _
      Public Property ForCopy() As String
         Get
            Return myCopy
         End Get
         Set( ByVal Value As String )
            myCopy = Value
         End Set
      End Property

      Public Property Scan() As String
         Get
            Return myScan
         End Get
         Set( ByVal Value As String )
            myScan = Value
         End Set
      End Property

      Public Function Copy() As CPatternSettingSelect
         Dim objPatternSettingSelect As New CPatternSettingSelect
         With objPatternSettingSelect
            .ForCopy = Me.ForCopy
            .Scan = Me.Scan
         End With
         Return objPatternSettingSelect
      End Function

      ''' <summary>
      ''' ForCopy is checked before Scan. The comparison is case-sensitive, so a value such as
      ''' "basic" does not equal Select_Basic.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPatternSettingSelect ) As Boolean
         With objInfo
            If Not Me.ForCopy.Equals( objInfo.ForCopy ) Then
               Return False
            ElseIf Not Me.Scan.Equals( objInfo.Scan ) Then
               Return False
            End If
         End With
         Return True
      End Function
   End Class


   ''' <summary>
   ''' Pairs an On/Off enable string with a server setting. It also carries an edit flag that stays
   ''' in memory only, since EditFlag and IsEnable are XmlIgnore.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute( TypeName:="PrintEasyAuthentication" )> _
   Public Class CPrintEasyAuthentication
#Region " Member Variables "
      Private myEnable As String = ""
      ''' <summary>
      ''' The server setting is created with the object, so Copy and Equals can call into it
      ''' straight away.
      ''' </summary>
      Private myServerSetting As New CPrintEasyAuthServerSetting
      ''' <summary>
      ''' Starts as NotRegistered; IsError and IsEdited read this flag.
      ''' </summary>
      Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
      Private Const COMMON_ON As String = "On"
      Private Const COMMON_OFF As String = "Off"
#End Region

#Region " Properties "
      Public Property Enable() As String
         Get
            Return myEnable
         End Get
         Set( ByVal Value As String )
            myEnable = Value
         End Set
      End Property

      <Xml.Serialization.XmlElement( ElementName:="ServerSetting" )> _
      Public Property ServerSetting() As CPrintEasyAuthServerSetting
         Get
            Return myServerSetting
         End Get
         Set( ByVal Value As CPrintEasyAuthServerSetting )
            myServerSetting = Value
         End Set
      End Property
#End Region

#Region " Methods "
      Public Function Copy() As CPrintEasyAuthentication
         Dim objPrintEasyAuthentication As New CPrintEasyAuthentication
         With objPrintEasyAuthentication
            .Enable = Me.Enable
            ' The server setting is cloned through its own Copy, giving the duplicate a separate
            ' CPrintEasyAuthServerSetting.
            .ServerSetting = Me.ServerSetting.Copy()
            ' Copy keeps EditFlag while Equals leaves it out. A copy therefore equals its source,
            ' and two objects differing only in EditFlag also compare equal.
            .EditFlag = Me.EditFlag
         End With
         Return objPrintEasyAuthentication
      End Function

      ''' <summary>
      ''' Only Enable and ServerSetting take part. Enable is compared as the raw string, so "" and
      ''' "Off" differ here even though IsEnable reads both as False.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPrintEasyAuthentication ) As Boolean
         With objInfo
            If ( Me.Enable.Equals( objInfo.Enable ) = False ) Then
               Return False
            ElseIf ( Me.ServerSetting.Equals( objInfo.ServerSetting ) = False ) Then
               Return False
            End If

         End With
         Return True
      End Function
#End Region

#Region " Properties "

      ''' <summary>
      ''' Boolean view of Enable. Nothing or "" is first rewritten to "Off", so even a read changes
      ''' the field. Only exactly "On" gives True; "on" or "ON" gives False.
      ''' </summary>
      <Xml.Serialization.XmlIgnore()>
      Public Property IsEnable() As Boolean
         Get
            If String.IsNullOrEmpty( myEnable ) Then myEnable = COMMON_OFF
            If myEnable.Equals( COMMON_ON ) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set( ByVal Value As Boolean )
            ' The setter writes only the canonical "On" or "Off", which read back unchanged
            ' through the getter.
            If Value Then
               myEnable = COMMON_ON
            Else
               myEnable = COMMON_OFF
            End If
         End Set
      End Property

      <Xml.Serialization.XmlIgnore()>
      Public Property EditFlag() As Common.CEnumDefine.EEditFlag
         Get
            Return myEditFlag
         End Get
         Set( ByVal Value As Common.CEnumDefine.EEditFlag )
            myEditFlag = Value
         End Set
      End Property

      ''' <summary>
      ''' True for OnError and OnErrorDuplicate only. Every other flag, NotRegistered included,
      ''' counts as no error.
      ''' </summary>
      Public Function IsError() As Boolean
         Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError,
                Common.CEnumDefine.EEditFlag.OnErrorDuplicate
               Return True
            Case Else
               Return False
         End Select
      End Function

      ''' <summary>
      ''' Only Modified counts as edited, so an object flagged OnError reports IsError True and
      ''' IsEdited False.
      ''' </summary>
      Public Function IsEdited() As Boolean
         Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified
               Return True
            Case Else
               Return False
         End Select
      End Function

#End Region

   End Class

   ''' <summary>
   ''' Server settings used by CPrintEasyAuthentication: address, ports, timeout, search base and
   ''' attribute, SSL and referral flags, authentication method, an LDAP user and a
   ''' synchronized-server value. All numbers are held as strings without range checks.
   ''' </summary>
   Public Class CPrintEasyAuthServerSetting

#Region " Member Variables "
      Private myTimeOut As String = "60"
      Private myServerAddress As String = "0.0.0.0"
      Private mySearchBase As String = ""
      Private mySearchAttribute As String = "uid"
      ''' <summary>
      ''' mySslOn and myReferral use the public COMMON_ON and COMMON_OFF constants declared below,
      ''' and IsSslOn and IsReferral translate them to Boolean.
      ''' </summary>
      Private mySslOn As String = COMMON_OFF
      ''' <summary>
      ''' Nested objects are created eagerly, so Copy and Equals can call their methods on a default
      ''' instance.
      ''' </summary>
      Private myVerificationStrength As New AdminSetting.Network.Parameter.CVerificationStrength
      Private myPortNo As String = "389"
      Private mySslPortNo As String = "636"
      Private myAuthenticationMethod As String = AuthenticationMethod_Simple
      Private myLdapUser As New CLdapUser
      Private myReferral As String = COMMON_ON
      Private mySynchronizedServer As String = "0"
      Public Const COMMON_ON As String = "On"
      Public Const COMMON_OFF As String = "Off"
      ''' <summary>
      ''' The AuthenticationMethod_ constants give the method names in use. The AuthenticationMethod
      ''' setter does not restrict its value to them.
      ''' </summary>
      Public Const AuthenticationMethod_Simple As String = "Simple"
      Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
      Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
      Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
      Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
#End Region

#Region " Properties "
      Public Property TimeOut() As String
         Get
            Return myTimeOut
         End Get
         Set( ByVal Value As String )
            myTimeOut = Value
         End Set
      End Property

      Public Property ServerAddress() As String
         Get
            Return myServerAddress
         End Get
         Set( ByVal Value As String )
            myServerAddress = Value
         End Set
      End Property

      Public Property SearchBase() As String
         Get
            Return mySearchBase
         End Get
         Set( ByVal Value As String )
            mySearchBase = Value
         End Set
      End Property

      Public Property SearchAttribute() As String
         Get
            Return mySearchAttribute
         End Get
         Set( ByVal Value As String )
            mySearchAttribute = Value
         End Set
      End Property

      Public Property SslOn() As String
         Get
            Return mySslOn
         End Get
         Set( ByVal Value As String )
            mySslOn = Value
         End Set
      End Property

      Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
         Get
            Return myVerificationStrength
         End Get
         Set( ByVal Value As AdminSetting.Network.Parameter.CVerificationStrength )
            myVerificationStrength = Value
         End Set
      End Property

      Public Property PortNo() As String
         Get
            Return myPortNo
         End Get
         Set( ByVal Value As String )
            myPortNo = Value
         End Set
      End Property

      Public Property SslPortNo() As String
         Get
            Return mySslPortNo
         End Get
         Set( ByVal Value As String )
            mySslPortNo = Value
         End Set
      End Property

      Public Property AuthenticationMethod() As String
         Get
            Return myAuthenticationMethod
         End Get
         Set( ByVal Value As String )
            myAuthenticationMethod = Value
         End Set
      End Property

      Public Property LdapUser() As CLdapUser
         Get
            Return myLdapUser
         End Get
         Set( ByVal Value As CLdapUser )
            myLdapUser = Value
         End Set
      End Property

      Public Property Referral() As String
         Get
            Return myReferral
         End Get
         Set( ByVal Value As String )
            myReferral = Value
         End Set
      End Property

      Public Property SynchronizedServer() As String
         Get
            Return mySynchronizedServer
         End Get
         Set( ByVal Value As String )
            mySynchronizedServer = Value
         End Set
      End Property
#End Region

#Region " Methods "
      Public Function Copy() As CPrintEasyAuthServerSetting
         Dim objServerSetting As New CPrintEasyAuthServerSetting
         With objServerSetting
            ' The copy order does not matter, since each setter only stores its value.
            .TimeOut = Me.TimeOut
            .ServerAddress = Me.ServerAddress
            .SearchBase = Me.SearchBase
            .SearchAttribute = Me.SearchAttribute
            .SslOn = Me.SslOn
            ' VerificationStrength and LdapUser go through their own Copy. The remaining fields
            ' are immutable strings and are assigned directly.
            .VerificationStrength = Me.VerificationStrength.Copy()
            .PortNo = Me.PortNo
            .SslPortNo = Me.SslPortNo
            .AuthenticationMethod = Me.AuthenticationMethod
            .Referral = Me.Referral
            .LdapUser = Me.LdapUser.Copy()
            .SynchronizedServer = Me.SynchronizedServer
         End With
         Return objServerSetting
      End Function

      ''' <summary>
      ''' Fields are checked in a fixed order, and the first mismatch returns False. objInfo and
      ''' every string and nested object on both sides must be non-Nothing.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPrintEasyAuthServerSetting ) As Boolean
         With objInfo
            If ( Me.TimeOut.Equals( objInfo.TimeOut ) = False ) Then
               Return False
            ElseIf ( Me.ServerAddress.Equals( objInfo.ServerAddress ) = False ) Then
               Return False
            ElseIf ( Me.SearchBase.Equals( objInfo.SearchBase ) = False ) Then
               Return False
            ElseIf ( Me.SearchAttribute.Equals( objInfo.SearchAttribute ) = False ) Then
               Return False
            ElseIf ( Me.SslOn.Equals( objInfo.SslOn ) = False ) Then
               Return False
            ElseIf ( Me.VerificationStrength.Equals( objInfo.VerificationStrength ) = False ) Then
               Return False
            ElseIf ( Me.PortNo.Equals( objInfo.PortNo ) = False ) Then
               Return False
            ElseIf ( Me.IsSslOn = True ) AndAlso
                  ( Me.SslPortNo.Equals( objInfo.SslPortNo ) = False ) Then
               ' Reached only when SSL is on and the SSL ports differ. SslOn already matched
               ' above, so both sides share the SSL state. With SslOn "Off", SslPortNo "636"
               ' against "637" still compares equal. Reading IsSslOn also turns an empty SslOn
               ' into "Off".
               Return False
            ElseIf ( Me.AuthenticationMethod.Equals( objInfo.AuthenticationMethod ) = False ) Then
               Return False
            ElseIf ( Me.Referral.Equals( objInfo.Referral ) = False ) Then
               Return False
            ElseIf ( Me.LdapUser.Equals( objInfo.LdapUser ) = False ) Then
               Return False
            ElseIf ( Me.SynchronizedServer.Equals( objInfo.SynchronizedServer ) = False ) Then
               Return False
            End If

         End With
         Return True
      End Function
#End Region

#Region " Properties "

      ''' <summary>
      ''' Nothing or "" is stored back as "Off" before the check, and only exactly "On" reads as
      ''' True. The setter writes "On" or "Off".
      ''' </summary>
      <Xml.Serialization.XmlIgnore()>
      Public Property IsSslOn() As Boolean
         Get
            If String.IsNullOrEmpty( mySslOn ) Then mySslOn = COMMON_OFF
            If mySslOn.Equals( COMMON_ON ) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set( ByVal Value As Boolean )
            If Value Then
               mySslOn = COMMON_ON
            Else
               mySslOn = COMMON_OFF
            End If
         End Set
      End Property

      ''' <summary>
      ''' Follows the same rule as IsSslOn, applied to Referral. Referral's field default is "On",
      ''' so a new instance reports True.
      ''' </summary>
      <Xml.Serialization.XmlIgnore()>
      Public Property IsReferral() As Boolean
         Get
            If String.IsNullOrEmpty( myReferral ) Then myReferral = COMMON_OFF
            If myReferral.Equals( COMMON_ON ) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set( ByVal Value As Boolean )
            If Value Then
               myReferral = COMMON_ON
            Else
               myReferral = COMMON_OFF
            End If
         End Set
      End Property
#End Region

   End Class

#Region " Search Attribute Athentication "

   ''' <summary>
   ''' Holds an Enable flag, a user and a password for search-attribute authentication, all stored
   ''' as strings. Enable defaults to "Off".
   ''' </summary>
   Public Class CSearchAttributeAuth
      Private myEnable As String = COMMON_OFF
      Private myUser As String = ""
      Private myPassword As String = ""
      Private Const COMMON_ON As String = "On"
      Private Const COMMON_OFF As String = "Off"

      Public Property Enable() As String
         Get
            Return myEnable
         End Get
         Set( ByVal Value As String )
            myEnable = Value
         End Set
      End Property

      Public Property User() As String
         Get
            Return myUser
         End Get
         Set( ByVal Value As String )
            myUser = Value
         End Set
      End Property

      Public Property Password() As String
         Get
            Return myPassword
         End Get
         Set( ByVal Value As String )
            myPassword = Value
         End Set
      End Property

      ''' <summary>
      ''' Strings are assigned directly; being immutable, they keep the copy and the source
      ''' independent.
      ''' </summary>
      Public Function Copy() As CSearchAttributeAuth
         Dim objSearchAttributeAuth As New CSearchAttributeAuth
         With objSearchAttributeAuth
            .Enable = Me.Enable
            .User = Me.User
            .Password = Me.Password
         End With
         Return objSearchAttributeAuth
      End Function

      ''' <summary>
      ''' Enable, User and Password are compared ordinally in that order. Enable is compared as raw
      ''' text, so "on" and "On" differ here although IsEnable reads both as True.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CSearchAttributeAuth ) As Boolean
         With objInfo
            If Not Me.Enable.Equals( objInfo.Enable ) Then
               Return False
            ElseIf Not Me.User.Equals( objInfo.User ) Then
               Return False
            ElseIf Not Me.Password.Equals( objInfo.Password ) Then
               Return False
            End If

         End With
         Return True
      End Function

      ''' <summary>
      ''' Unlike the other Boolean flag views in this namespace, the comparison goes through
      ''' ToUpper, so "on", "On" and "ON" all give True. An empty or Nothing value is first stored
      ''' as "Off".
      ''' </summary>
      <Xml.Serialization.XmlIgnore()>
      Public Property IsEnable() As Boolean
         Get
            If myEnable Is Nothing OrElse myEnable.Length = 0 Then
               myEnable = COMMON_OFF
            End If

            If myEnable.ToUpper.Equals( COMMON_ON.ToUpper ) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set( ByVal value As Boolean )
            If value Then
               Me.myEnable = COMMON_ON
            Else
               Me.myEnable = COMMON_OFF
            End If
         End Set
      End Property
   End Class
#End Region

   ''' <summary>
   ''' A selectable choice given by an ID and a name, both empty by default.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute( Namespace:="DataObjectV521.Device.UserAuth.Parameter" )> _
   Public Class CSelectionData
#Region " Member Variables "
      Private myID As String = ""
      Private myName As String = ""
#End Region

#Region " Properties "
      Public Property ID() As String
         Get
            Return myID
         End Get
         Set( ByVal Value As String )
            myID = Value
         End Set
      End Property

      Public Property Name() As String
         Get
            Return myName
         End Get
         Set( ByVal Value As String )
            myName = Value
         End Set
      End Property
#End Region

#Region " Methods "
      Public Function Copy() As CSelectionData
         Dim objSelectionData As New CSelectionData
         With objSelectionData
            .ID = Me.ID
            .Name = Me.Name
         End With
         Return objSelectionData
      End Function

      ''' <summary>
      ''' ID is compared before Name, each ordinally. objInfo must not be Nothing.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CSelectionData ) As Boolean
         With objInfo
            If ( Me.ID.Equals( objInfo.ID ) = False ) Then
               Return False
            ElseIf ( Me.Name.Equals( objInfo.Name ) = False ) Then
               Return False
            End If

         End With
         Return True
      End Function

#End Region
   End Class

   ''' <summary>
   ''' Typed CollectionBase list of CSelectionData that keeps insertion order. Index access outside
   ''' 0 to Count - 1 throws ArgumentOutOfRangeException.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute( Namespace:="DataObjectV521.Device.UserAuth.Parameter" )> _
   Public Class CSelectionList
      Inherits System.Collections.CollectionBase

#Region " Properties "

      Default Public Property Item( ByVal index As Integer ) As CSelectionData
         Get
            Return CType( Me.List( index ), CSelectionData )
         End Get
         Set( ByVal Value As CSelectionData )
            Me.List( index ) = Value
         End Set
      End Property

#End Region

#Region " Methods "

      ''' <summary>
      ''' Returns the new item's index. CollectionBase validation refuses Nothing with
      ''' ArgumentNullException.
      ''' </summary>
      Public Function Add( ByVal value As CSelectionData ) As Integer
         Return Me.List.Add( value )
      End Function

      ''' <summary>
      ''' IndexOf, Contains and Remove use Object.Equals, which CSelectionData does not override, so
      ''' they match only the same instance, not an equal copy. Remove of an absent item throws
      ''' ArgumentException.
      ''' </summary>
      Public Function IndexOf( ByVal value As CSelectionData ) As Integer
         Return Me.List.IndexOf( value )
      End Function

      Public Sub Insert( ByVal index As Integer, ByVal value As CSelectionData )
         Me.List.Insert( index, value )
      End Sub

      Public Sub Remove( ByVal value As CSelectionData )
         Me.List.Remove( value )
      End Sub

      Public Function Contains( ByVal value As CSelectionData ) As Boolean
         Return Me.List.Contains( value )
      End Function

      ''' <summary>
      ''' Each element is cloned in order, so the copy holds new CSelectionData objects with the
      ''' same ID and Name.
      ''' </summary>
      Public Function Copy() As CSelectionList
         Dim objSelectionList As New CSelectionList
         For i As Integer = 0 To Me.Count - 1
            objSelectionList.Add( Me.Item( i ).Copy )
         Next
         Return objSelectionList
      End Function

      ''' <summary>
      ''' Nothing and differing counts return False at once; then elements are compared pairwise by
      ''' index with CSelectionData.Equals. Order counts, so lists [a, b] and [b, a] are unequal.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CSelectionList ) As Boolean
         If ( objInfo Is Nothing ) Then
            Return False
         ElseIf ( objInfo.Count <> Me.Count ) Then
            Return False
         Else
            For i As Integer = 0 To Me.Count - 1
               If ( objInfo.Item( i ).Equals( Me.Item( i ) ) = False ) Then
                  Return False
               End If
            Next
         End If
         Return True
      End Function
#End Region

   End Class

   ''' <summary>
   ''' A reconnect mode plus an interval time, both strings, serialized under the type name
   ''' ServerReconnectSetting with no namespace set.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute( TypeName:="ServerReconnectSetting" )> _
   Public Class CServerReconnectSetting
#Region " Member Variables "
      ''' <summary>
      ''' Starts in NonInterval mode with IntervalTime "30". The ServerReconnect_ constants name the
      ''' modes, but neither setter checks its input.
      ''' </summary>
      Private myServerReconnect As String = ServerReconnect_NonInterval
      Private myIntervalTime As String = "30"
      Public Const ServerReconnect_NonInterval As String = "NonInterval"
      Public Const ServerReconnect_Interval As String = "Interval"
#End Region

#Region " Properties "
      Public Property ServerReconnect() As String
         Get
            Return myServerReconnect
         End Get
         Set( ByVal Value As String )
            myServerReconnect = Value
         End Set
      End Property

      Public Property IntervalTime() As String
         Get
            Return myIntervalTime
         End Get
         Set( ByVal Value As String )
            myIntervalTime = Value
         End Set
      End Property

#End Region

#Region " Methods "
      ''' <summary>
      ''' Copies the mode and interval to a new instance. Both are immutable strings, so the two
      ''' objects stay independent.
      ''' </summary>
      Public Function Copy() As CServerReconnectSetting
         Dim objCServerReconnectSetting As New CServerReconnectSetting
         With objCServerReconnectSetting
            .ServerReconnect = Me.ServerReconnect
            .IntervalTime = Me.IntervalTime
         End With
         Return objCServerReconnectSetting
      End Function

      ''' <summary>
      ''' Mode and interval are compared as text, so IntervalTime "30" and "030" differ even when
      ''' the mode is NonInterval.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CServerReconnectSetting ) As Boolean
         With objInfo
            If Not Me.ServerReconnect.Equals( objInfo.ServerReconnect ) Then
               Return False
            ElseIf Not Me.IntervalTime.Equals( objInfo.IntervalTime ) Then
               Return False
            End If
         End With
         Return True
      End Function

#End Region

   End Class

End Namespace
