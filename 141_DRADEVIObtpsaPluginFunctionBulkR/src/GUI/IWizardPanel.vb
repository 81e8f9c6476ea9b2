Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI

	''' <summary>
	''' «—Ã÷Œ⁄ Ë—Ïúº∞ Ë—Ïú‹„œÈ√´°◊§€»#
	''' </summary>
	Public Interface IWizardPanel

		Event OnNextEvent()
		Event OnBackEvent()
		''' <summary>
		''' Carries no arguments, so listeners must re-read EnableNext, EnableBack and EnableCancel
		''' after it fires.
		''' </summary>
		Event OnButtonEnableChanged()

		''' <summary>
		''' ∑√ ∏—ô€ÌŸ°œÈ√´∞ÿøœÈ√À?÷˝Ô»?
		''' </summary>
		''' <param name="_DeviceManagementInfo">—§˚Ó÷¯˚‹„œÈ√†ı√Ì</param>
		Event OnChangeDeviceManagementInfo(ByVal _DeviceManagementInfo As CDeviceManagementInfo)

		''' <summary>
		''' —˝ŸÈº˙æ÷ ¯˜Ó»∞°›ŒÔ»
		''' </summary>
		Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)

		''' <summary>
		''' ºÒ∏˙—˝ŸÈ˙Ï∞¨–€Í◊˝Ï”Ÿ≤◊˚ÿŒÚª¶›ŒÔ»
		''' </summary>
		''' <param name="targetInfo">°˚øœÈ√ˆº—˝ ¯˜ÓÈ√øÎˆº—æ÷¿”È≈‡ø÷«”–€À</param>
		''' <param name="isEnd">—˝ŸÈ˙Ï∞¨—§∂¥∞–——‘Ù±÷±÷–Ù</param>
		''' <param name="nStatus">‘˘Ï”ÍÕ0: ∏À≠∏∂ı√, ºÒ∏˙—˝ŸÈ˙Ï∞¨ø÷øœÈ√÷˝æ÷ øÈ√––ÅπÈ⁄Ô@0:¿”§÷ÍÀ,1:Œæ¿”§÷ÍÀ</param>
		Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)

		''' <summary>
		''' Ê¡›€Ê›ø#
		''' </summary>
		''' <value>Ê¡›€Ê›</value>
		''' <returns>Ê¡›€Ê›</returns>
		Property WizardSetting() As CWizardSetting

		''' <summary>
		''' Read-only, so a page changes its button state internally and then raises
		''' OnButtonEnableChanged.
		''' </summary>
		ReadOnly Property EnableNext() As Boolean
		ReadOnly Property EnableBack() As Boolean
		ReadOnly Property EnableCancel() As Boolean
		''' <summary>
		''' Each page supplies its own captions and tooltip, so one set of wizard buttons can serve
		''' every page.
		''' </summary>
		ReadOnly Property CaptionNext() As String
		ReadOnly Property CaptionCancel() As String
		ReadOnly Property CaptionTitle() As String
		ReadOnly Property NextButtonToolTip() As String
		''' <summary>
		''' Both return Boolean; what False means is left to each page.
		''' </summary>
		Function DoCancel() As Boolean
		Function DoNext() As Boolean

		''' <summary>
		''' Àÿº”˙Ï∞¨’Ÿ¨∑Ù“˚øœÈ√Ê¡∏◊Î≈÷ø÷«”–€À
		''' </summary>
		Sub AddColonMark()

	End Interface
End Namespace
