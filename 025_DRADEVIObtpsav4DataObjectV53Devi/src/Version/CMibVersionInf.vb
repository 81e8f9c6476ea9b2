' Groups a version, an implement version and a support-version list into one XML-serializable
' record in the DataObjectV53.Device.Version namespace. The constructor creates all three members.
' Copy and Equals hand each member to that member's own Copy or Equals, so those common types
' decide how deep the copy goes and what counts as equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports System.Xml.Serialization



Namespace Version
<XmlType(Namespace := "DataObjectV53.Device.Version")> _
Public Class CMibVersionInf

#Region "Fileds"
	Private myVersion As CCommonVersion
	Private myImplementVersion As CCommonImplementVersion
	Private mySupportVersion As CCommonSupportVersionList
#End Region

#Region "Properties"
	''' <summary>
	''' Version getter/setter
	''' </summary>
	Public Property Version() As CCommonVersion
		Get
			Return myVersion
		End Get
		Set(ByVal Value As CCommonVersion)
			myVersion = Value
		End Set
	End Property

	''' <summary>
	''' ImplementVersion getter/setter
	''' </summary>
	Public Property ImplementVersion() As CCommonImplementVersion
		Get
			Return myImplementVersion
		End Get
		Set(ByVal Value As CCommonImplementVersion)
			myImplementVersion = Value
		End Set
	End Property

	''' <summary>
	''' SupportVersion getter/setter
	''' </summary>
	Public Property SupportVersion() As CCommonSupportVersionList
		Get
			Return mySupportVersion
		End Get
		Set(ByVal Value As CCommonSupportVersionList)
			mySupportVersion = Value
		End Set
	End Property

#End Region

#Region "Constructors"
	''' <summary>
	''' コンストラクタ
	''' </summary>
	Public Sub New()
		' Creating all three members here lets Copy and Equals dereference them without checks; if
		' a caller sets one to Nothing, both throw NullReferenceException.
		Version = New CCommonVersion()
		ImplementVersion = New CCommonImplementVersion()
		SupportVersion = New CCommonSupportVersionList()
	End Sub
#End Region

#Region "Methods"
	''' <summary>
	''' コピーメソッド
	''' </summary>
	''' <returns>コピーインスタンス</returns>
	Public Function Copy() As CMibVersionInf
		Dim record As New CMibVersionInf

		' Each member is replaced by its own copy instead of sharing the reference, so later edits
		' to the copy's members do not reach this instance.
		With record
            .Version = Version.Copy()
            .ImplementVersion = ImplementVersion.Copy()
            .SupportVersion = SupportVersion.Copy()
        End With

		Return record

	End Function

	''' <summary>
	''' インスタンス同士の比較メソッド
	''' </summary>
	''' <param name="objInfo">比較対象インスタンス</param>
	''' <returns>True/False</returns>
	Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
		' objInfo must not be Nothing. Members are compared in order, and the first mismatch
		' returns False.
		If Version.Equals(objInfo.Version) = False Then
			Return False
		End If
		If ImplementVersion.Equals(objInfo.ImplementVersion) = False Then
			Return False
		End If
		If SupportVersion.Equals(objInfo.SupportVersion) = False Then
			Return False
		End If
		Return True
    End Function

#End Region

End Class
End Namespace
