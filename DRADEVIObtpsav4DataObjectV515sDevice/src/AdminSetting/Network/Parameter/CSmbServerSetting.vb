' Groups the basic SMB server settings and the SMB file sharing settings into one XML-serializable
' object. The constructor creates both parts, so Copy and Equals can call into them at once. Copy
' builds a new object from each part's own Copy. Equals delegates to each part's Equals, checking
' the common part first and stopping at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

	<System.Xml.Serialization.XmlType(TypeName := "SmbServerSetting")> _
	Public Class CSmbServerSetting

        Private myServerCommon As CSmbServerCommon
        Private myFileSharingSetting As CSmbFileSharingSetting

        ''' <summary>
		''' SMBサーバーの基本設定
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property ServerCommon() As CSmbServerCommon
			Get
				Return myServerCommon
			End Get
			Set(ByVal Value As CSmbServerCommon)
				myServerCommon = Value
			End Set
		End Property

        ''' <summary>
        ''' SMBファイル共有設定
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property FileSharingSetting() As CSmbFileSharingSetting
            Get
                Return myFileSharingSetting
            End Get
            Set(ByVal Value As CSmbFileSharingSetting)
                myFileSharingSetting = Value
            End Set
        End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
        Public Sub New()
            ' Both parts are created here, because Copy and Equals call methods on them and would
            ' throw on Nothing.
            myServerCommon = New CSmbServerCommon()
            myFileSharingSetting = New CSmbFileSharingSetting()
		End Sub

		''' <summary>
		''' オブジェクトをコピーする
		''' </summary>
		''' <returns>コピーされたオブジェクト</returns>
		''' <remarks></remarks>
        Public Function Copy() As CSmbServerSetting
			'---コピー先の生成
            Dim retInfo As New CSmbServerSetting
			'---プロパティのコピー
			With retInfo
                ' If either property has been set to Nothing, Copy throws NullReferenceException
                ' here.
                .ServerCommon = Me.ServerCommon.Copy
                .FileSharingSetting = Me.FileSharingSetting.Copy
			End With
			Return retInfo
		End Function

		''' <summary>
		''' メンバを比較する
		''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>true:等しい false:異なる</returns>
		''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSmbServerSetting) As Boolean
			'---すべてのプロパティの比較
			With objInfo
                ' A Nothing argument throws when its ServerCommon is read. Otherwise each part
                ' decides equality by its own Equals.
                If Me.ServerCommon.Equals(.ServerCommon) = False Then
					Return False
                End If
                If Me.FileSharingSetting.Equals(.FileSharingSetting) = False Then
                    Return False
                End If
			End With
			Return True
		End Function

	End Class

End Namespace
