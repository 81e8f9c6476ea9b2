' Bundles three MIB version descriptors for XML serialization: the version, the implemented
' version and a list of supported versions, using types from the Common namespace. The constructor
' creates all three so that Copy and Equals, which call into each part, work on a new instance.
' Copy builds a new holder from each part's own Copy, and Equals compares the parts in the same
' order, stopping at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace Version

	<Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.Version")> _
	Public Class CMibVersionInf

		''MIBバージョン
		Private myVersion As CCommonVersion
		''MIB実装バージョン
        Private myImplementVersion As CCommonImplementVersion
		''MIB適用バージョン
		Private mySupportVersion As CCommonSupportVersionList

		''' <summary>
		''' MIBバージョン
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
        ''' MIB実装バージョン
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
		''' MIB適用バージョン
		''' </summary>
		Public Property SupportVersion() As CCommonSupportVersionList
			Get
				Return mySupportVersion
			End Get
			Set(ByVal Value As CCommonSupportVersionList)
				mySupportVersion = Value
			End Set
		End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Without these instances, Copy and Equals would dereference Nothing on a freshly
            ' constructed object.
            myVersion = New CCommonVersion
            myImplementVersion = New CCommonImplementVersion
            mySupportVersion = New CCommonSupportVersionList
        End Sub

		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As CMibVersionInf
			Dim tObj As New CMibVersionInf

			With tObj
				.Version = Version.Copy
                .ImplementVersion = ImplementVersion.Copy
				.SupportVersion = SupportVersion.Copy
			End With

			Return tObj
		End Function

		''' <summary>
		''' 全てのパラメータが等しいなら"true"を返す
		''' </summary>
		''' <param name="objInfo">比較クラス</param>
		Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
			' objInfo must not be Nothing, because the With block reads its members directly.
			With objInfo
				If Me.Version.Equals(.Version) = False Then Return False
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
				If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
			End With
			Return True
		End Function

	End Class

End Namespace
