Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' [AdminSetting]Information class for Duplex.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CDuplex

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
        Public Function Copy() As CDuplex
            ' Both values are immutable strings, so the copy shares nothing that can change.
            Dim objNew As New CDuplex
            With objNew
                .Installed = Me.Installed
                .Type = Me.Type
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CDuplex is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDuplex) As Boolean
            ' Installed and Type are compared as raw text, so "True" and "true" differ. objInfo
            ' must not be Nothing, and neither may this instance's strings.
            With objInfo
                If Me.Installed.Equals(.Installed) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
