' Sets a check box's tooltip from a resource message, using the check box's caption as the item
' name after CTitle.GetItemName strips any red required-item markup. CTitle.DispToolTip puts that
' name into the message's [Item] placeholder when the message has one. The build constant chosen
' decides which plug-in's Library namespace is imported, and IT5Ph42Plugin is used when none is
' defined.
Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
#If GARTALIA Then
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
#ElseIf IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
#End If
Namespace GUI.UserComponent
	Public Class CCheckBox

		'
		' CheckBox control init
		'
		Public Shared Sub InitControl(ByVal objCheckBox As CheckBox, ByRef objToolTip As ToolTip)
			Try
				Dim strMessage As String 'To show on status bar and tooltip
				Dim strTempMessage As String 'To editing message
                strMessage = CResource.GetResource("ToolTipDefault_CheckBox_2", "", "")

                Dim itemName As String = CTitle.GetItemName(objCheckBox.Text)
                Call CTitle.DispToolTip(objCheckBox, objToolTip, itemName, strMessage)
            Catch ex As Exception
                ' Any exception is caught here and reported only through a message box naming the
                ' class, so callers never see it.
                MsgBox("CCheckBox")
            End Try
        End Sub

    End Class
End Namespace
