' Shared helpers that turn a caption and a resource message into a control tooltip, and that mark
' required items on labels. A caption may carry the red span markup added by DispNecessary.
' GetItemName strips that markup, so DispToolTip gets the plain name and DispNecessary can wrap
' the text again without nesting spans. DispNecessary is compiled only when none of the listed
' plug-in constants is defined. The Imports block picks each plug-in's Library and Parameter
' namespaces, with IT5Ph42Plugin as the fallback.
Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
#If GARTALIA Then
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter.CDefineItem
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter.CDefineItem
#End If
Namespace GUI.UserComponent
	Partial Public Class CTitle

		'
		' Display tooltip when mouse is focusing on control
		'
		Public Shared Sub DispToolTip(ByVal objControl As Control, ByVal objToolTip As ToolTip, ByVal strTitleName As String, ByVal strMessage As String)
			Dim strTempMessage As String 'To editing message

			' The placeholder is filled only when it is present, and Replace swaps every
			' occurrence. For example, "Set [Item] here" with "Mode" gives "Set Mode here", and a
			' message without [Item] is used as it is.
			If strMessage.IndexOf("[Item]") <> -1 Then
				strTempMessage = Replace(strMessage, "[Item]", strTitleName)
			Else
				strTempMessage = strMessage
			End If

            ' SetToolTip replaces any text already set for this control, so calling this again
            ' only updates the tooltip.
            Call objToolTip.SetToolTip(objControl, strTempMessage)

    End Sub

#If Not IOPPH20PLUGIN AndAlso Not IOPPH10PLUGIN AndAlso Not ICARUSPH10PLUGIN AndAlso Not AMRPH10PLUGIN AndAlso Not IT5PH33PLUGIN AndAlso Not GSMIOPPH10PLUGIN AndAlso Not MITALIOPLUGIN AndAlso Not PELMEDOR Then
        '
        ' Display necessary satus
        '
    Public Shared Sub DispNecessary(ByVal objDefinrItem As CDefineItem, ByVal objControl As Label)
        Dim strNecessaryHead As String
        Dim strNecessaryTail As String
        Dim strNecessary As String

        Dim objItem As CDefineItem = objDefinrItem

        Dim strOld As String = objControl.Text
        ' Stripping first keeps the markup from doubling when a label that is already marked is
        ' processed again.
        strOld = GetItemName(strOld)

        ' Only items flagged Necessary get the red span. Other labels come out as the plain name,
        ' which also clears a mark left by an earlier call.
        strNecessaryHead = IIf(objItem.Necessary, "<SPAN STYLE=""color:red"">", "")
        strNecessaryTail = IIf(objItem.Necessary, "</SPAN>", "")

        strNecessary = strNecessaryHead & strOld & strNecessaryTail

        ' The marked-up text goes to CHTML.DispMultiLine, and the label's Text isn't assigned here
        ' directly.
        Call CHTML.DispMultiLine(strNecessary, objControl)

    End Sub

#End If
    '
    ' Get Item Name
    '   remove color description text from main item
    ' iniputed display text
    ' Return
    '   name of the item
    '
    Public Shared Function GetItemName(ByVal strTitle As String) As String
        Dim strItemName As String
        Dim iLenItem As Integer
        Dim iLenNec As Integer

        'Retrieve Resource string that is need add
        strItemName = strTitle

        ' Only these two exact tags are removed. For example, <SPAN STYLE="color:red">Name</SPAN>
        ' becomes Name, while other markup or tags written differently stay in the text.
        strItemName = Replace(strItemName, "<SPAN STYLE=""color:red"">", "")
        strItemName = Replace(strItemName, "</SPAN>", "")

        GetItemName = strItemName

    End Function

End Class
End Namespace
