Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' [AdminSetting]Information class for Hdd setting.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CHdd

        ''' <summary>Field of "Installed".</summary>
        Private myInstalled As String = ""
        ''' <summary>Field of "Installed".</summary>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal value As String)
                myInstalled = value
            End Set
        End Property

        ''' <summary>Field of "Capacity".</summary>
        Private myCapacity As String = ""
        ''' <summary>Field of "Capacity".</summary>
        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal value As String)
                myCapacity = value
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
        Public Function Copy() As CHdd
            Dim objNew As New CHdd
            With objNew
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CHdd is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean
            ' Raw text comparison, so Installed "true" and "True" differ even though IsInstalled
            ' reads both as True. objInfo must not be Nothing.
            With objInfo
                If Me.Installed.Equals(.Installed) = False Then Return False
                If Me.Capacity.Equals(.Capacity) = False Then Return False

                Return True
            End With
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsInstalled() As Boolean
            Get
                Dim tmp As Boolean = False
                ' Any text Boolean.TryParse rejects, including the initial "", is overwritten with
                ' "False". Reading IsInstalled can therefore change Installed and the result of
                ' Equals. Example: Installed "" reads as False and afterwards holds "False".
                If Boolean.TryParse(myInstalled, tmp) = False Then
                    myInstalled = Boolean.FalseString
                End If
                ' Reached only with text TryParse accepted, so the conversion here does not fail.
                Return CType(myInstalled, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", which TryParse accepts on the next read.
                myInstalled = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
