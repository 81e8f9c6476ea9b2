Imports System.Xml.Serialization
Namespace Address
''' <summary>
''' fBgÝèîñ ÛZZ
''' </summary>
''' <history>
'''   Create 2007/09/28
''' </history>
<XmlType(Namespace:="DataObjectV61.Device.Address")> Public Class CAddressConfiguration

	''' <summary>
	''' Þðln
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Property Support() As String
		Get
			Return Me.mySupport
		End Get
		Set(ByVal Value As String)
			Me.mySupport = Value
		End Set
	End Property
	Private mySupport As String = ""

	''' <summary>
	''' Resolution . å 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Property MaxValue() As String
		Get
			Return Me.myMaxValue
		End Get
		Set(ByVal Value As String)
			Me.myMaxValue = Value
		End Set
	End Property
	''' <summary>
	''' Stored as text; it is not parsed or checked against a range here.
	''' </summary>
	Private myMaxValue As String = ""

	''' <summary>
	''' Resolution . å 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Property UserEdit() As String
		Get
			Return Me.myUserEdit
		End Get
		Set(ByVal Value As String)
            Me.myUserEdit = Value
        End Set
    End Property
    Private myUserEdit As String = ""


    ''' <summary>
    ''' ZeÌRs[
    ''' </summary>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function Copy() As CAddressConfiguration
        Dim ret As New CAddressConfiguration
        With ret
            .Support = Me.Support
            .MaxValue = Me.MaxValue
            ' All three members are strings, so this is a full, independent copy.
            .UserEdit = Me.UserEdit()
        End With
        Return ret

    End Function

    ''' <summary>
    ''' On»¿ (Þ¿ à_)
    ''' </summary>
    ''' <param name="objInfo">r .NET Object </param>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
        With objInfo
            ' objInfo and all three values must be non-Nothing. Comparison is exact text, so "10"
            ' and "010", or "On" and "on", differ.
            If Not Me.Support.Equals(.Support) Then Return False
            If Not Me.MaxValue.Equals(.MaxValue) Then Return False
            If Not Me.UserEdit.Equals(.UserEdit) Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
