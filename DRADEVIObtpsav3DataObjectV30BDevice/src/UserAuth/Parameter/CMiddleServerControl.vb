' Holds one control entry: six strings for name, custom name, message, ID, edit type and type,
' plus a settings object for each control kind. Those kinds are string input, numeric, toggle,
' date and time, text, single and multiple static selection, and two plain string controls. All
' fifteen fields are initialized at declaration, so every sub-object exists on a new instance
' whatever Type holds. Copy rebuilds the entry with each sub-object duplicated through its own
' Copy, and Equals walks the same fields in the same order. A field added to the class must be
' added to both methods to be copied and compared.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerControl
    #Region " Member Variables "
       ''' <summary>
       ''' String fields default to empty rather than Nothing, so Equals, which calls Equals on this
       ''' instance's strings, works on a fresh object.
       ''' </summary>
       Private myName As String = ""
       Private myCustomName As String = ""
       Private myMessage As String = ""
       Private myId As String = ""
       Private myEditType As String = ""
       Private myType As String = ""

       ' Control Type Setting
       Private myStringControl As CStringInputControl = New CStringInputControl
       ''' <summary>
       ''' All nine control objects are created eagerly so that Copy and Equals can call into each
       ''' one without null checks. A setter given Nothing removes that guarantee and makes both
       ''' methods throw.
       ''' </summary>
       Private myNumericControl As CNumericControl = New CNumericControl
       Private myToggleControl As CToggleControl = New CToggleControl
       Private myDateAndTimeControl As CDateAndTimeControl = New CDateAndTimeControl
       Private myTextControl As CTextControl = New CTextControl
       Private myStaticSelectionControl As CStaticSelectionControl = New CStaticSelectionControl
       Private myStaticMultipleSelectionControl As CStaticMultipleSelectionControl = New CStaticMultipleSelectionControl
       ''' <summary>
       ''' The layer and search controls share the CStringControl type but start as separate
       ''' instances, so editing one leaves the other unchanged.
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

       ''' <summary>
       ''' Type is a free string, and nothing in this class ties its value to which control object
       ''' is filled in.
       ''' </summary>
       Public Property Type() As String
          Get
             Return myType
          End Get
          Set( ByVal Value As String )
             myType = Value
          End Set
       End Property

       ''' <summary>
       ''' The setter replaces the held object outright. A caller still holding the previous
       ''' instance edits an object this entry no longer refers to.
       ''' </summary>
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

       ''' <summary>
       ''' This property and SearchStringControl have the same type. Assigning one instance to both
       ''' makes later edits through either property show in the other.
       ''' </summary>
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
          ' The new object's own defaults are all overwritten below, so none of them survives into
          ' the copy.
          Dim objMiddleServerControl As New CMiddleServerControl
          With objMiddleServerControl
             .Name = Me.Name
             .CustomName = Me.CustomName
             .Message = Me.Message
             .Id = Me.Id
             .EditType = Me.EditType
             .Type = Me.Type
             ' Each control object is duplicated through its own Copy instead of assigned, so
             ' editing a control on the copy leaves the source untouched. If two properties of the
             ' source point at one instance, the copy gets two separate instances.
             .StringControl = Me.StringControl.Copy()
             .NumericControl = Me.NumericControl.Copy()
             .ToggleControl = Me.ToggleControl.Copy()
             .DateAndTimeControl = Me.DateAndTimeControl.Copy()
             .TextControl = Me.TextControl.Copy()
             .StaticSelectionControl = Me.StaticSelectionControl.Copy()
             .StaticMultipleSelectionControl = Me.StaticMultipleSelectionControl.Copy()
             .LayerStringControl = Me.LayerStringControl.Copy()
             .SearchStringControl = Me.SearchStringControl.Copy()
          End With
          Return objMiddleServerControl
       End Function


       ''' <summary>
       ''' Compares the six strings ordinally and case-sensitively, then the nine control objects,
       ''' and stops at the first mismatch. Every control takes part whatever Type or EditType hold,
       ''' so two entries with the same Type differ if an unrelated control's settings differ.
       ''' objInfo must not be Nothing.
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
End Namespace
