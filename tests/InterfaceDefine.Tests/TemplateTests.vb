' Saves a template set to Template.xml in the temp folder, reads it back through a fresh
' CreateInstance, and checks the auto-apply flag, list order, default entry and a nested user
' setting. It then checks that Copy gives a deep copy, so edits to the copy leave the loaded set
' unchanged.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template

''' <summary>CTemplate: the setting templates that device windows and bulk functions apply (Template.xml).</summary>
Public Class TemplateTests
    <Fact>
    Public Sub SavedTemplatesAreReadBackAndCopiesStandAlone()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "InterfaceDefineTests_Template", "Template.xml")
        ' The file is deleted first so that CreateInstance starts from an empty list, which the
        ' next assertion relies on.
        If File.Exists(path) Then File.Delete(path)
        Dim templates = CTemplate.CreateInstance(path)
        Assert.Equal(0, templates.UserTemplateList.Count)

        Dim user As New CUserSettingTemplate With {.TemplateName = "Guests", .IsDefault = True, .Index = 1}
        user.Template.AuthUserSetting.UserName = "guest"
        templates.UserTemplateList.Add(New CUserSettingTemplate With {.TemplateName = "Staff"})
        templates.UserTemplateList.Add(user)
        templates.UserTemplateAutoApply = True
        templates.Save()

        Dim loaded = CTemplate.CreateInstance(path)
        Assert.True(loaded.UserTemplateAutoApply)
        Assert.Equal(2, loaded.UserTemplateList.Count)
        ' The second entry, added with IsDefault and Index 1, has to come back as the default.
        Assert.Equal(1, loaded.UserTemplateList.DefaultIndex)
        Assert.Equal("Guests", loaded.UserTemplateList(1).TemplateName)
        Assert.Equal("guest", loaded.UserTemplateList(1).Template.AuthUserSetting.UserName)

        Dim copy = loaded.Copy()
        ' Changing a nested field and then clearing the copy's list test both levels. A shallow
        ' copy would let the name change through, and a shared list would let the Clear through.
        copy.UserTemplateList(1).Template.AuthUserSetting.UserName = "changed"
        copy.UserTemplateList.Clear()
        Assert.Equal(2, loaded.UserTemplateList.Count)
        Assert.Equal("guest", loaded.UserTemplateList(1).Template.AuthUserSetting.UserName)
        ' Removing the file leaves no saved templates behind for the next run's empty-list check.
        File.Delete(path)
    End Sub
End Class
