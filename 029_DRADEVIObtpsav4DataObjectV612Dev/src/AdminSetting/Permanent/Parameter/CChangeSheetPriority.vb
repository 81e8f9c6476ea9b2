Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' The copy change sheet priority setting (CPermanentCopy.ChangeSheetPriority). Its callers only copy and compare it, and no
    ''' version holds its fields, so it carries none: every instance equals every other.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV612.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CChangeSheetPriority

        Public Function Copy() As CChangeSheetPriority
            Return New CChangeSheetPriority
        End Function

        Public Overloads Function Equals(ByVal objInfo As CChangeSheetPriority) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
