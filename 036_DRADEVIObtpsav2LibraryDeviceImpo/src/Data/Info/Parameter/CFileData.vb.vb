' Holds an input file's name, text and CSV grid; every time Name is set, the read-only FileClass
' is worked out again from the new name.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.Fixed

Namespace Data.Info.Parameter

	Friend Class CFileData

		Private myName As String
		Friend Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal value As String)
				myName = value
				setFileClass()
			End Set
		End Property

		Private myFileClass As EFileClass
		Friend ReadOnly Property FileClass() As EFileClass
			Get
				Return myFileClass
			End Get
		End Property

		Friend Property Data() As String

		Friend Property CsvData() As String(,)

		Private Sub setFileClass()
			' Names under five characters skip extension matching: 'abcd' has no dot and becomes
			' TEXT, while 'a.b' becomes NONE; Name must not be Nothing here, since its Length is
			' read.
			If myName.Length < 5 Then
				'５バイト未満
				If myName.LastIndexOf("."c) < 0 Then
					myFileClass = EFileClass.TEXT
				Else
					myFileClass = EFileClass.NONE
				End If
			Else
				'５バイト以上
				If myName.ToUpper.EndsWith(".BIN") Then
					myFileClass = EFileClass.BIN_V2
				ElseIf myName.ToUpper.EndsWith(".TXT") Then
					myFileClass = EFileClass.TEXT
				ElseIf myName.ToUpper.EndsWith(".CSV") Then
					myFileClass = EFileClass.CSV
				ElseIf myName.ToUpper.EndsWith(".LDIF") Then
					myFileClass = EFileClass.LDIF
				ElseIf myName.ToUpper.EndsWith(".LDF") Then
					myFileClass = EFileClass.LDIF
				ElseIf myName.LastIndexOf("."c) < 0 Then
					myFileClass = EFileClass.STRUCTURED_TEXT
				Else
					myFileClass = EFileClass.NONE
				End If
			End If
		End Sub

	End Class

End Namespace
