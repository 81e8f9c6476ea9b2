Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' [AdminSetting]Information class for Memory setting.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CMemory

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
        Public Function Copy() As CMemory
            ' Both values are immutable strings, so copying the references gives an independent
            ' copy.
            Dim objNew As New CMemory
            With objNew
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CMemory is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMemory) As Boolean
            With objInfo
                ' Installed and Capacity are compared as raw, case-sensitive text. Capacity is a
                ' string, so "512" and "0512" differ. objInfo must not be Nothing, and neither may
                ' this instance's strings.
                If Me.Installed.Equals(.Installed) = False Then Return False
                If Me.Capacity.Equals(.Capacity) = False Then Return False

                Return True
            End With
        End Function

    End Class
End Namespace
