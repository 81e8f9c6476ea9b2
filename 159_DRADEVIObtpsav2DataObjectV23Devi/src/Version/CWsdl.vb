' Describes WSDL conformance as a string flag plus a nested major and minor version pair, also
' held as strings, for exchange between objects and XML serialization under the
' DataObjectV23.Device.Version namespace. CWsdl owns one CWsdlVersion. Its Copy copies the flag
' and asks the nested version for its own Copy. Its Equals compares the flag and then defers to
' the nested version's Equals. Each comparison is an ordinal string comparison with no parsing, so
' values match only when they are stored exactly alike.
Option Explicit On 
Option Strict On

Namespace Version

	''' -----------------------------------------------------------------------------
	''' Class	 : CWsdl
	''' 
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' オブジェクト間でやり取りするデータを定義します
	''' 
	''' </summary>
	''' -----------------------------------------------------------------------------
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV23.Device.Version")> _
	Public Class CWsdl

        'WSDL準拠可否
		Private myEnable As String = ""

        'バージョン
		Private myVersion As New CWsdlVersion

        '-------------------------------------------------------------------------
        '機能：WSDL準拠可否
        '----------------------------------------
		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				' Accepts Nothing, after which Equals fails on this instance because it calls
				' Equals on the stored string; the field starts as an empty string so a
				' default-built object compares without error.
				Me.myEnable = Value
			End Set
		End Property

        '-------------------------------------------------------------------------
        '機能：バージョン
        '------------------------------------------
		Public Property Version() As CWsdlVersion
			Get
				' Returns the live nested object, so edits made through it change this instance.
				Return Me.myVersion
			End Get
			Set(ByVal Value As CWsdlVersion)
				Me.myVersion = Value
			End Set
		End Property

        '-----------------------------------------------------------------------------
        '機能：コンストラクタ
        '------------------------------------------
		Public Sub New()
		End Sub

        '-----------------------------------------------------------------------------
        '------------------------------------------
        Public Function Copy() As CWsdl

            '格納領域の作成
            Dim objReturn As New CWsdl

            'メンバーのコピー
            With objReturn
				' Strings are immutable, so sharing the reference is enough; the nested version is
				' copied so the two objects do not share it.
				.Enable = Me.Enable
				.Version = Me.Version.Copy
			End With

            Return objReturn

        End Function

        '-----------------------------------------------------------------------------
        '------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CWsdl) As Boolean

            ' objInfo must not be Nothing, because its members are read directly.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so values such as "A" and "a" count
                ' as different.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                ' The nested version decides whether the version parts match; a Nothing Version on
                ' either side makes this comparison fail.
                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If

            End With

			Return True

		End Function

	End Class


	''' -----------------------------------------------------------------------------
	''' Class	 : CWsdlVersion
	''' 
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' オブジェクト間でやり取りするデータを定義します
	''' 
	''' </summary>
	''' -----------------------------------------------------------------------------
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV23.Device.Version")> _
	Public Class CWsdlVersion

        'メジャーバージョン
		Private myMajor As String = ""

        'マイナーバージョン
		Private myMinor As String = ""

        '-------------------------------------------------------------------------
        '機能：メジャーバージョン
        '----------------------------------------
		Public Property Major() As String
			Get
				Return Me.myMajor
			End Get
			Set(ByVal Value As String)
				Me.myMajor = Value
			End Set
		End Property

        '-------------------------------------------------------------------------
        '機能：マイナーバージョン
        '----------------------------------------
		Public Property Minor() As String
			Get
				Return Me.myMinor
			End Get
			Set(ByVal Value As String)
				Me.myMinor = Value
			End Set
		End Property

        '-----------------------------------------------------------------------------
        '機能：コンストラクタ
        '------------------------------------------
		Public Sub New()
		End Sub

        '-----------------------------------------------------------------------------
        '------------------------------------------
        Public Function Copy() As CWsdlVersion

            '格納領域の作成
            Dim objReturn As New CWsdlVersion

            'メンバーのコピー
            With objReturn
				' Both parts are plain strings, so copying the references yields an independent
				' value.
				.Major = Me.Major
				.Minor = Me.Minor
			End With

            Return objReturn

        End Function

        '-----------------------------------------------------------------------------
        '------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CWsdlVersion) As Boolean

            ' objInfo must not be Nothing, and Major and Minor on this side must not be Nothing
            ' either, because Equals is called on them.
            With objInfo

                ' The comparison is textual: "1" and "01" are different, and no numeric ordering
                ' is implied.
                If Me.Major.Equals(.Major) = False Then
                    Return False
                End If

                If Me.Minor.Equals(.Minor) = False Then
                    Return False
                End If

            End With

            ' Reached only when both parts match exactly.
            Return True

        End Function

    End Class

End Namespace
