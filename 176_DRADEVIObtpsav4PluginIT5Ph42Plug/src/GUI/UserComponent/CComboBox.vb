Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
' Plug-ins 035, 038 and the plug-ins compiling 173's user or track editor compile this file too, with their constant defined.
#If GARTALIA Then
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
#End If
Namespace GUI.UserComponent
	Public Class CComboBox

		'
		' ComboBox control init
		'
		Public Shared Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal objComboBox As ComboBox, ByVal objLabelTitle As Label, ByRef objToolTip As ToolTip)
			Try
				Dim strMessage As String 'To show on status bar and tooltip
				Dim strTempMessage As String 'To editing message
                strMessage = CResource.GetResource("ToolTipDefault_ComboBox", "", "")

                Dim itemName As String = CTitle.GetItemName(objLabelTitle.Text)
                ' A trailing colon is removed from the name,
                ' e.g. "Mode:" becomes "Mode".
                If itemName.EndsWith(":") Then
                    itemName = itemName.Substring(0, itemName.Length - 1)
                End If
                Call CTitle.DispToolTip(objComboBox, objToolTip, itemName, strMessage)
#If Not IOPPH20PLUGIN AndAlso Not IOPPH10PLUGIN AndAlso Not ICARUSPH10PLUGIN AndAlso Not AMRPH10PLUGIN AndAlso Not IT5PH33PLUGIN AndAlso Not GSMIOPPH10PLUGIN AndAlso Not MITALIOPLUGIN AndAlso Not PELMEDOR Then
                ' CTitle leaves DispNecessary out for the plug-ins named here.
                ' Without a define item the label is left as it is and never marked as required.
                If objDefineItem IsNot Nothing Then
                    Call CTitle.DispNecessary(objDefineItem, objLabelTitle)
                End If
#End If

            Catch ex As Exception
			MsgBox("CComboBox")
			End try
		End Sub

    End Class
End Namespace
