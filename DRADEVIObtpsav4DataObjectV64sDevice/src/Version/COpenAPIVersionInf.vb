' Wraps the list of supported versions as one XML-serializable version-information object. Copy
' hands the list's own deep Copy to a new instance. Equals hands the comparison to the list's
' order-sensitive Equals.
Imports System.Xml.Serialization


Namespace Version

    ''' <summary>
    ''' OpenAPI バージョン情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.Version")> _
    Public Class COpenAPIVersionInf
        ''' <summary>
        ''' サポートバージョン
        ''' </summary>
        Private mySupportVersion As New COpenAPISupportVersionList

        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' The new instance's default list is replaced by a deep copy of this one, so
        ''' SupportVersion must be non-Nothing.
        ''' </summary>
        Public Function Copy() As COpenAPIVersionInf
            Dim objNewInstance As COpenAPIVersionInf = New COpenAPIVersionInf
            With objNewInstance
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' objInfo must be non-Nothing, because its SupportVersion is read directly. A Nothing list
        ''' inside objInfo is passed on, and the list's Equals returns False for it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            With objInfo
                If Not SupportVersion.Equals(.SupportVersion) Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
