' Carries a file name and an output page mode as two strings, serialized in the XML namespace
' named on the type attribute. Both start empty, and SetDefault empties them again. Copy
' duplicates both, and Equals requires both to match exactly.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device.Address.Parameter")> _
Public Class CSendFileMode

    Dim myFilename As String
    Dim myOutputPageMode As String

    Public Sub New()
        myFilename = ""
        myOutputPageMode = ""
    End Sub

    Public Function Copy() As CSendFileMode
        Copy = New CSendFileMode

        With Copy
            .Filename = Me.Filename
            .OutputPageMode = Me.OutputPageMode
        End With
    End Function

    ''' <summary>
    ''' The comparison is ordinal and case-sensitive. This object's strings must not be Nothing, and
    ''' neither may objInfo, while a Nothing string on objInfo simply yields False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSendFileMode) As Boolean

        With objInfo
            If Me.Filename.Equals(.Filename) = False Then Return False
            If Me.OutputPageMode.Equals(.OutputPageMode) = False Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' Restores the constructor's state of two empty strings.
    ''' </summary>
    Public Sub SetDefault()
        myFilename = ""
        myOutputPageMode = ""
    End Sub

    Public Property Filename() As String
        Get
            Return myFilename
        End Get
        Set(ByVal Value As String)
            myFilename = Value
        End Set
    End Property

    Public Property OutputPageMode() As String
        Get
            Return myOutputPageMode
        End Get
        Set(ByVal Value As String)
            myOutputPageMode = Value
        End Set
    End Property
End Class
End Namespace
