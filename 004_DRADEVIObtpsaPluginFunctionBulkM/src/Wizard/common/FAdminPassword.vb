Namespace Wizard.common
''' <summary>
''' The administrator password of a device, asked before it is accessed: the bulk functions' dialog
''' (003's, compiled here as Library.CommonForm.FAdminPassword), under the name the wizards give it.
''' </summary>
Public Class FAdminPassword
    Inherits Library.CommonForm.FAdminPassword
End Class
End Namespace
