Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' MIFARE E card attribute block (CCardAuthAttributeSetting.MiFareE). Its V69 callers
    ''' only copy and compare it, or drop it from a message, and no version holds the class,
    ''' so it carries no fields: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMiFareE

        Public Function Copy() As CMiFareE
            Return New CMiFareE
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMiFareE) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
