' Test helpers: a data-file path built from the startup folder when the type loads, and a
' recursive search that finds a leaf schema element by its dotted path. A Main entry point creates
' CWizardLaunch and calls LaunchWizard.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.DataCheck

Namespace TestCode
Public Class CConst

	''' デバイス一覧ファイル パス
	Public Shared DEVICE_LIST_PATH As String = "{0}\Systemdata\Data\DeviceList.bin"

	''' <summary>起動パス</summary>
	Public Shared APP_PATH As String = Application.StartupPath
	Shared Sub New()
		' VB runs the field initializers first, so APP_PATH is already set here; with startup path
		' C:\App the path becomes C:\App\Systemdata\Data\DeviceList.bin.
		DEVICE_LIST_PATH = String.Format(DEVICE_LIST_PATH, APP_PATH)
	End Sub

End Class
''' <summary>
''' LixConfigのバリデートチェックを単体で行うためのクラス
''' </summary>
''' <remarks></remarks>
Public Class CValidateTest

#Region "Execute"
	''' <summary>
	''' テスト用
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub Execute()

	End Sub
#End Region

#Region "Private Method"
	''' <summary>
	''' Schemaリスト中から、特定のクラスの情報を検索する
	''' </summary>
	''' <param name="objSchemas"></param>
	''' <param name="strSimpleClass"></param>
	''' <param name="strSearchClass"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function searchElement(ByVal objSchemas As ArrayList, ByVal strSimpleClass As String, ByVal strSearchClass As String) As DataCheck.CElement

		If objSchemas Is Nothing OrElse objSchemas.Count < 1 Then
			Return Nothing
		End If

		' Makes a non-empty prefix end with a dot: "Root" becomes "Root." and "Root." is
		' unchanged. An empty prefix stays empty, so top-level leaves match by bare name.
		If strSimpleClass <> "" AndAlso strSimpleClass.LastIndexOf("."c) + 1 <> strSimpleClass.Length Then
			strSimpleClass = strSimpleClass & "."
		End If

		For i As Integer = 0 To objSchemas.Count - 1
			Dim strType As String = objSchemas(i).GetType().Name
			' Types are told apart by their simple class name string, so only exact CElement and
			' CComplexType instances are searched.
			If strType = "CElement" Then
				Dim objElement As CElement = CType(objSchemas(i), CElement)
				' Only a leaf, an element with no child schemas, can match; prefix "Root." and
				' leaf "Id" give "Root.Id".
				If objElement.Schemas.Count < 1 Then
					Dim strFullName As String = strSimpleClass & objElement.SchemaElement.Name
					If strFullName = strSearchClass Then
						Return objElement
					End If
				End If
				'再帰的に検索すると中には見つかっているパターンもあり
				objElement = searchElement(objElement.Schemas, strSimpleClass & objElement.SchemaElement.Name, strSearchClass)
				If objElement IsNot Nothing Then
					Return objElement
				End If
			ElseIf strType = "CComplexType" Then
				' A complex type adds no name level, so its schemas are searched with the prefix
				' unchanged.
				Dim tmp As CElement = searchElement(CType(objSchemas(i), CComplexType).Schemas, strSimpleClass, strSearchClass)
				If tmp IsNot Nothing Then
					Return tmp
				End If
			End If
		Next
		Return Nothing
	End Function
#End Region
End Class
''' <summary>
''' Wizardを起動するためのクラス
''' </summary>
''' <remarks></remarks>
Public Class CWizardLaunch

#Region "Main"
	''' <summary>
	''' 試験用メイン関数
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub Main()

		Dim launchClass As New CWizardLaunch
		launchClass.LaunchWizard()
	End Sub
#End Region

#Region "LaunchWizard"
	''' <summary>
	''' Wizard全体を起動する処理
	''' </summary>
	''' <remarks></remarks>
	Public Sub LaunchWizard()

	End Sub
#End Region
End Class
End Namespace
