Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Namespace GUI.UserComponent
	'User define class
Public Class CCheckListBox

    End Class
End Namespace
