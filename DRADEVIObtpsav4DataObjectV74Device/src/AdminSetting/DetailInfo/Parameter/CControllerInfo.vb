' Describes one controller entry by three strings, Type, Name and Version, each starting empty. It
' provides a field-by-field Copy and a typed Equals so that collections of these entries can be
' duplicated and compared.
Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' Information class.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerInfo

        ''' <summary>Field of "Type".</summary>
        Private myType As String = ""
        ''' <summary>Field of "Type".</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>Field of "Name".</summary>
        Private myName As String = ""
        ''' <summary>Field of "Name".</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        ''' <summary>Field of "Version".</summary>
        Private myVersion As String = ""
        ''' <summary>Field of "Version".</summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create the deep copy of this instance.
        ''' </summary>
        ''' <returns>The copy of this instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfo
            ' Strings are immutable, so assigning them gives a copy that is fully independent of
            ' this instance.
            Dim objNew As New CControllerInfo
            With objNew
                .Type = Me.Type
                .Name = Me.Name
                .Version = Me.Version
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Typed overload that compares Type, Name and Version with ordinal, case-sensitive
        ''' String.Equals and returns False at the first mismatch; objInfo and this instance's three
        ''' strings must not be Nothing, since Equals is called on them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.Version.Equals(.Version) = False Then Return False
                ' All three strings matched exactly; for example, Version "1.0" equals "1.0" but
                ' not "1.00".
                Return True
            End With
        End Function

    End Class

End Namespace
