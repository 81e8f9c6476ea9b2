' Holds the date and time format choices as two strings, defaulting to "Date1" and "Off", with a
' Copy and a typed Equals over both. CHeaderFooterStamp keeps one of these as its DateTimeInf
' child.
Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    ''' 日付種類/時刻種類 用クラス
    ''' </summary>
    Public Class CHeaderFooterDateTimeInf

#Region "Declaration"
        Private myDateType As String
        Private myTimeType As String
#End Region

#Region "Field"
        ''' <summary>
        ''' 日付種類
        ''' </summary>
        Public Property DateType() As String
            Get
                Return Me.myDateType
            End Get
            Set(ByVal Value As String)
                Me.myDateType = Value
            End Set
        End Property

        ''' <summary>
        ''' 時刻種類
        ''' </summary>
        Public Property TimeType() As String
            Get
				Return Me.myTimeType
			End Get
			Set(ByVal Value As String)
				Me.myTimeType = Value
			End Set
		End Property
#End Region

#Region "Constractor"
		''' <summary>
		''' Both values are free strings; nothing here checks them against a set of allowed choices.
		''' </summary>
		Public Sub New()
			myDateType = "Date1"
			myTimeType = "Off"
		End Sub
#End Region

#Region "Method"
		''' <summary>
		''' ディープコピー
		''' </summary>
		''' <returns>自身の複製</returns>
		Public Function Copy() As CHeaderFooterDateTimeInf
			' Both strings are shared by reference, which is enough because strings are immutable.
			Dim objResult As New CHeaderFooterDateTimeInf
			With objResult
				.DateType = Me.DateType
				.TimeType = Me.TimeType
			End With
			Return objResult
		End Function
		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">比較相手</param>
		''' <returns>true / false (同一である / ない)</returns>
		Public Overloads Function Equals(ByVal objInfo As CHeaderFooterDateTimeInf) As Boolean
			'オブジェクト内の項目を比較
			With objInfo
				' The first mismatch returns False under an ordinal comparison. A Nothing objInfo,
				' or a Nothing value on this side, raises NullReferenceException.
				If Not Me.DateType.Equals(.DateType) Then
					Return False
				End If
				If Not Me.TimeType.Equals(.TimeType) Then
					Return False
				End If
			End With
			' Reached only when DateType and TimeType both match exactly.
			Return True
		End Function
#End Region

	End Class

End Namespace
