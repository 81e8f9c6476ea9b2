Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' [AdminSetting]Information class for Custom Paper Data setting.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CCustomPaperData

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
        ''' <summary>Field of "MediaType".</summary>
        Private myMediaType As String = ""
        ''' <summary>Field of "MediaType".</summary>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal value As String)
                myMediaType = value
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
        Public Function Copy() As CCustomPaperData
            ' Strings are immutable, so copying the references is enough for the copy to be
            ' independent.
            Dim objNew As New CCustomPaperData
            With objNew
                .Name = Me.Name
                .MediaType = Me.MediaType
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CCustomPaperData is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCustomPaperData) As Boolean
            ' Name and MediaType are compared as ordinal, case-sensitive text, and the first
            ' difference returns False. objInfo must not be Nothing, and a field set to Nothing on
            ' this instance throws here.
            With objInfo
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.MediaType.Equals(.MediaType) = False Then Return False

                Return True
            End With
        End Function

    End Class

End Namespace
