Namespace GUI.MdiChild.AdminSetting.Common.ErrorList
    ''' <summary>
    ''' Errors of the admin settings, which CParameterInfo keeps for the admin pages.
    ''' </summary>
    Public Class CErrorItemCollection
        Inherits System.Collections.CollectionBase
    End Class
End Namespace
