' Two-string XML-serializable record of a file name and an output page mode, with the same Copy,
' Equals and SetDefault trio as its sibling parameter classes.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Address.Parameter")> _
Public Class CSendFileMode

    Private myFilename As String
    Private myOutputPageMode As String

    Public Property Filename() As String
        Get
            Return myFilename
        End Get
        Set(ByVal value As String)
            myFilename = value
        End Set
    End Property

    Public Property OutputPageMode() As String
        Get
            Return myOutputPageMode
        End Get
        Set(ByVal value As String)
            myOutputPageMode = value
        End Set
    End Property

    ''' <summary>
    ''' Both fields start as empty strings rather than Nothing, which keeps Equals and Copy from
    ''' failing on a new or partly deserialized instance.
    ''' </summary>
    Public Sub New()
        myFilename = ""
        myOutputPageMode = ""
    End Sub

    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CSendFileMode
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CSendFileMode

        With objNewInfo
            .Filename = Me.Filename
            .OutputPageMode = Me.OutputPageMode
        End With
        Return objNewInfo
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison of both strings; a Nothing field on this instance or a
    ''' Nothing objInfo raises NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CSendFileMode) As Boolean
        With objInfo
            If Not Me.Filename.Equals(.Filename) Then
                Return False
            End If

            If Not Me.OutputPageMode.Equals(.OutputPageMode) Then
                Return False
            End If
        End With

        Return True
    End Function

    Public Sub SetDefault()
        myFilename = ""
        myOutputPageMode = ""
    End Sub

End Class
End Namespace
