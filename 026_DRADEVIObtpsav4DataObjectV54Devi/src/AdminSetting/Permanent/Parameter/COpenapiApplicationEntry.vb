' Holds one application entry as an index string and a name string, with Copy producing a separate
' instance and Equals comparing the two strings in order.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter
	''' <summary>
    ''' OpenAPIApplicationEntry情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COpenapiApplicationEntry

        ''' <summary>Indexプロパティの値 </summary>
        Private myIndex As String

        ''' <summary>Nameプロパティの値 </summary>
        Private myName As String

        ''' <summary>
        ''' The constructor sits before the properties but assigns through them, leaving both values
        ''' as empty strings so Equals can call String.Equals without meeting Nothing.
        ''' </summary>
        Public Sub New()
            Index = ""
            Name = ""
        End Sub

		''' <summary>
        ''' Indexプロパティ
        ''' </summary>
        ''' <value>値</value>
        ''' <returns>値を返します。</returns>
        ''' <remarks>このプロパティは、Indexを保持/取得します。</remarks>
        ''' <history>	2013/6/5	新規作成</history>
		Public Property Index() As String
			Get
                Return Me.myIndex
			End Get
			Set(ByVal Value As String)
                Me.myIndex = Value
			End Set
		End Property

		''' <summary>
        ''' Nameプロパティ
        ''' </summary>
        ''' <value>値</value>
        ''' <returns>値を返します。</returns>
        ''' <remarks>このプロパティは、Nameを保持/取得します。</remarks>
        ''' <history>	2013/6/5	新規作成</history>
		Public Property Name() As String
			Get
                Return Me.myName
			End Get
			Set(ByVal Value As String)
                Me.myName = Value
			End Set
		End Property


#Region "Copy Equals"
		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>情報クラスのコピーインスタンス</returns>
		''' <remarks></remarks>
		''' <history>	2013/6/5	新規作成</history>
		Public Function Copy() As COpenapiApplicationEntry
			Dim objOpnApiAppEntry As New COpenapiApplicationEntry

			With objOpnApiAppEntry
				.Index = Me.Index
                .Name = Me.Name
            End With

			Copy = objOpnApiAppEntry
			' Clearing the local variable does not affect the returned object, which the function
			' result already references.
			objOpnApiAppEntry = Nothing

		End Function

		''' <summary>
		''' 同一性チェックメソッド
		''' </summary>
		''' <returns>True:同一　False:相違</returns>
		''' <remarks></remarks>
		''' <history>	2013/6/5	新規作成</history>
		Public Overloads Function Equals(ByVal objInfo As COpenapiApplicationEntry) As Boolean
			' objInfo must not be Nothing. Comparison is ordinal and case-sensitive, so the names
			' App and app are unequal; Index is checked first and a mismatch there skips the Name
			' check.
			With objInfo
				If Not Me.Index.Equals(.Index) Then
					Return False
                End If

                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
			End With

			Equals = True
		End Function
#End Region


	End Class
End Namespace
