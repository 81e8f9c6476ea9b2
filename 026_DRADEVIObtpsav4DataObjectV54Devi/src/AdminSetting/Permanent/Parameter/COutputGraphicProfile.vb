' Holds one profile ID string for graphic output, with Copy creating a separate instance and
' Equals comparing the ID ordinally.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' OutputGraphicProfile
	''' </summary>
	''' <remarks></remarks>
	Public Class COutputGraphicProfile

        ' 変数宣言
        Private myProfileID As String

        Public Property ProfileID() As String
            Get
                Return Me.myProfileID
            End Get
            Set(ByVal Value As String)
                Me.myProfileID = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts empty, so Equals can call String.Equals without a Nothing check.
            ProfileID = ""
        End Sub

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>インスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As COutputGraphicProfile
			Dim objOutputGraphicProfile As New COutputGraphicProfile

			With objOutputGraphicProfile
                .ProfileID = Me.ProfileID
			End With

			Copy = objOutputGraphicProfile
			' Clearing the local variable does not affect the returned object, which the function
			' result already references.
			objOutputGraphicProfile = Nothing

		End Function

		''' <summary>
		''' 同一性チェックメソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True:同一　False:相違</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As COutputGraphicProfile) As Boolean
			' objInfo must not be Nothing; IDs that differ only in letter case are unequal.
			With objInfo
				If Not Me.ProfileID.Equals(.ProfileID) Then
					Return False
				End If
			End With

			Equals = True
		End Function
	End Class
End Namespace
