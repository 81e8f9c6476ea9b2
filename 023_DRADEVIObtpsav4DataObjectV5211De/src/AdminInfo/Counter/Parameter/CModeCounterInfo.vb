' Holds one counter entry by mode as two strings, Type and Count, with Copy building a new entry
' from the same strings and Equals comparing both with ordinal string equality.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' モード別枚数情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

#Region "定義部"

		''' <summary>
		''' Both fields start empty rather than Nothing, so Copy and Equals work on a freshly
		''' constructed entry.
		''' </summary>
		Private myType As String = ""
		Private myCount As String = ""

#End Region

#Region "プロパティ"

		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

#End Region


#Region "Copy/Equals/New"

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' オブジェクトのコピーを作成する
		''' </summary>
		Public Function Copy() As CModeCounterInfo
			Dim objNewInfo As New CModeCounterInfo

			With objNewInfo
				.Type = Me.Type
				.Count = Me.Count
			End With
			Copy = objNewInfo
			' Clearing the local does not affect the object already held by the return variable.
			objNewInfo = Nothing
		End Function

		''' <summary>
		''' オブジェクトの内容を比較します。
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            ' Compares Type, then Count, as exact text, returning False at the first difference;
            ' objInfo must not be Nothing.
            With objInfo
                ' Type
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                ' Count
                If Not Me.Count.Equals(.Count) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
