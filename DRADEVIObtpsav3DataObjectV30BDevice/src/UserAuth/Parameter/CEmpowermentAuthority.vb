' Models the administrator rights given to a user as "On"/"Off" texts that XML serialization
' writes, with an extended-administrator part nested two levels deep. Auto-properties with
' initializers set the defaults, so without any constructor a new instance has every right off and
' AdminType "NoAdmin". Each Boolean wrapper is hidden from XML: only exactly "On" reads True, and
' setting writes "On" or "Off". Copy on each class builds a new object and calls the Copy of its
' nested part, so no nested object is shared between original and copy.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' The administrator rights a device with authority permission gives a user: administrator,
    ''' box administrator and whether the user may change the administrator type (On/Off), and the
    ''' extended administrator's type and detail rights.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CEmpowermentAuthority
        Public Property Admin() As String = "Off"
        Public Property BoxAdmin() As String = "Off"
        Public Property EditAdminType() As String = "Off"
        Public Property AdminEx() As New CAdminEx

        <XmlIgnore()> _
        Public Property IsAdmin() As Boolean
            Get
                ' Any other text, such as "on" or "True", reads False here rather than throwing.
                Return Admin = "On"
            End Get
            Set(ByVal value As Boolean)
                Admin = If(value, "On", "Off")
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                Return BoxAdmin = "On"
            End Get
            Set(ByVal value As Boolean)
                BoxAdmin = If(value, "On", "Off")
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEditAdminType() As Boolean
            Get
                Return EditAdminType = "On"
            End Get
            Set(ByVal value As Boolean)
                EditAdminType = If(value, "On", "Off")
            End Set
        End Property

        Public Function Copy() As CEmpowermentAuthority
            ' AdminEx.Copy is called instead of assigning the reference, so changing the copy's
            ' extended rights leaves the original's alone.
            Return New CEmpowermentAuthority With {.Admin = Admin, .BoxAdmin = BoxAdmin, .EditAdminType = EditAdminType, .AdminEx = AdminEx.Copy}
        End Function
    End Class

    ''' <summary>
    ''' The extended administrator: its type (e.g. NoAdmin) and the areas it administers.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CAdminEx
        ''' <summary>
        ''' Free text; nothing in this file checks it against a set of types.
        ''' </summary>
        Public Property AdminType() As String = "NoAdmin"
        Public Property DetailMode() As New CAdminDetailMode

        Public Function Copy() As CAdminEx
            Return New CAdminEx With {.AdminType = AdminType, .DetailMode = DetailMode.Copy}
        End Function
    End Class

    ''' <summary>
    ''' The areas (security, network, authentication) an extended administrator may set (On/Off).
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CAdminDetailMode
        Public Property Security() As String = "Off"
        Public Property Network() As String = "Off"
        Public Property Authentication() As String = "Off"

        <XmlIgnore()> _
        Public Property IsSecurity() As Boolean
            Get
                Return Security = "On"
            End Get
            Set(ByVal value As Boolean)
                Security = If(value, "On", "Off")
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsNetwork() As Boolean
            Get
                Return Network = "On"
            End Get
            Set(ByVal value As Boolean)
                Network = If(value, "On", "Off")
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAuthentication() As Boolean
            Get
                Return Authentication = "On"
            End Get
            Set(ByVal value As Boolean)
                Authentication = If(value, "On", "Off")
            End Set
        End Property

        Public Function Copy() As CAdminDetailMode
            ' A memberwise clone is enough because the class holds only strings, which are
            ' immutable, so the copy shares no changeable state.
            Return CType(MemberwiseClone(), CAdminDetailMode)
        End Function
    End Class
End Namespace
