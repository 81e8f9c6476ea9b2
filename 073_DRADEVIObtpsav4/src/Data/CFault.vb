' Serialized with XmlSerializer as root element Fault. Holds a fault code, fault text and a detail
' object that the constructor creates.
Namespace Data
<System.Xml.Serialization.XmlRoot("Fault")>
Public Class CFault

#Region "Fields"
    Public faultcode As String
    Public faultstring As String
    Public detail As CDetail
#End Region 'Fields


#Region "Constructors"
    Sub New()
        detail = New CDetail
    End Sub
#End Region

End Class
End Namespace
