Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The SSFC identification codes (CSsfcAuthInfo.IdentificationCodeList). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CIdentificationCodeList

        Public Function Copy() As CIdentificationCodeList
            Return New CIdentificationCodeList
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIdentificationCodeList) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
