Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Holds no members; its icon list comes entirely from the designer part.
''' </summary>
Public Class UCtlIconListAuth

#Region "property"

#End Region
#Region "function"

#End Region
End Class
End Namespace
