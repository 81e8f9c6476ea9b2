Namespace GUI.MdiChild.AdminSetting.Common.ErrorList
    ''' <summary>
    ''' The errors of the admin settings that CParameterInfo keeps for the admin pages. The pages,
    ''' their error list (ErrorList/CErrorItemCollection.vb) and its CConst.TypeAdminSetting and
    ''' CControl are out of the build; with no admin page, no error is added.
    ''' </summary>
    Public Class CErrorItemCollection
        Inherits System.Collections.CollectionBase
    End Class
End Namespace
