' Holds one box's settings, mostly as string properties for XML serialization, together with a
' nested CCommonBoxInf and CCreateInf. Copy and Equals both walk the same thirteen properties in
' one order. Copy builds a new instance and calls Copy on both nested objects, so the result
' shares neither nested object with the source. Equals stops at the first difference. A shared,
' fixed list of column names feeds GetPackageHeader, and GetPackageDataRecord writes one
' tab-separated row in that same column order.
Imports System
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Box
	''' <summary>
	''' sBox 情報
	''' </summary>
	<Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
	Public Class CBoxInfo

#Region " プライベート変数 "
		''' <summary>
		''' Equals and CUserBoxList.ItemByBoxId compare this as a plain string.
		''' CUserBoxList.GetEmptyBoxId converts it with Convert.ToInt64, so boxes stored in that
		''' list need a numeric ID.
		''' </summary>
		Private myBoxID As String = ""
        Private myName As String = ""
		''' <summary>
		''' Created here so a new instance never holds Nothing. Copy and Equals call into it without
		''' a check, so setting ComInf to Nothing makes both throw.
		''' </summary>
		Private myComInf As New CCommonBoxInf()
		Private myPassword As String = ""
		''' <summary>
		''' Defaults are text: a new box starts with search key "Other", WellUse "False" and
		''' LifeTime "0". Equals compares these strings literally, so "0" and "00" differ.
		''' </summary>
		Private mySearchKey As String = "Other"
		Private myWellUse As String = "False"
		Private myCommunicationPassword As String = ""
		''' <summary>
		''' GetPackageDataRecord does not write this value; the two lifetime columns in that record
		''' are always written empty.
		''' </summary>
		Private myLifeTime As String = "0"
		''' <summary>
		''' GetPackageDataRecord writes its UserName as the owner column, and
		''' CUserBoxList.ItemByOwner matches on it.
		''' </summary>
		Private myCreateInf As New CCreateInf()
		Private myValidPassword As String = ""
		Private myNumberOfFile As String = ""
		Private myServerName As String = ""
		Private myTrackID As String = ""

#End Region

#Region " コンストラクタ "
		''' <summary>
		''' コンストラクタです。
		''' </summary>
		Public Sub New()
		End Sub

#End Region

#Region " パブリックプロパティ "

		''' <summary>
		''' BoxID を取得/設定します
		''' </summary>
		Public Property BoxID() As String
			Get
				Return myBoxID
			End Get
			Set(ByVal Value As String)
				myBoxID = Value
			End Set
		End Property

		''' <summary>
		''' Boxの名称
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

		''' <summary>
		''' 個別IDを除く一般的なBOX属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ComInf() As CCommonBoxInf
			Get
				Return myComInf
			End Get
			Set(ByVal value As CCommonBoxInf)
				Me.myComInf = value
			End Set
		End Property


		''' <summary>
		''' Box Password を取得/設定します
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property


		''' <summary>
		''' 検索キーを取得/設定します
		''' </summary>
		Public Property SearchKey() As String
			Get
				Return mySearchKey
			End Get
			Set(ByVal Value As String)
				mySearchKey = Value
			End Set
		End Property


		''' <summary>
		''' デバイスのPW毎に有効にする
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property WellUse() As String
			Get
				Return myWellUse
			End Get
			Set(ByVal Value As String)
				myWellUse = Value
			End Set
		End Property


		''' <summary>
		''' 通信用パスワードを取得/設定します
		''' </summary>
		Public Property CommunicationPassword() As String
			Get
				Return myCommunicationPassword
			End Get
			Set(ByVal Value As String)
				myCommunicationPassword = Value
			End Set
		End Property


		''' <summary>
		''' 有効期間(Min)を取得/設定します
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LifeTime() As String
			Get
				Return myLifeTime
			End Get
			Set(ByVal Value As String)
				myLifeTime = Value
			End Set
		End Property


		''' <summary>
		''' 生成情報を取得/設定します
		''' </summary>
		Public Property CreateInf() As CCreateInf
			Get
				Return myCreateInf
			End Get
			Set(ByVal Value As CCreateInf)
				myCreateInf = Value
			End Set
		End Property



		''' <summary>
		''' Valid Passwordを取得/設定します
		''' </summary>
		Public Property ValidPassword() As String
			Get
				Return myValidPassword
			End Get
			Set(ByVal Value As String)
				myValidPassword = Value
			End Set
		End Property

		''' <summary>
		''' 格納ファイル数を取得/設定します
		''' </summary>
		Public Property NumberOfFile() As String
			Get
				Return myNumberOfFile
			End Get
			Set(ByVal Value As String)
				myNumberOfFile = Value
			End Set
		End Property


		''' <summary>
		''' サーバ名を取得/設定します
		''' </summary>
		Public Property ServerName() As String
			Get
				Return myServerName
			End Get
			Set(ByVal Value As String)
				myServerName = Value
			End Set
		End Property

		''' <summary>
		''' TrackID
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property TrackID() As String
			Get
				Return myTrackID
			End Get
			Set(ByVal Value As String)
				myTrackID = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' コピー処理を行います。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CBoxInfo
			Dim objCopy As New CBoxInfo()

			' Strings are assigned directly because .NET strings are immutable. Only the two
			' nested objects need their own Copy to keep the new box independent.
			With objCopy
				.BoxID = Me.BoxID
				.Name = Me.Name
				' Calls CCommonBoxInf.Copy, which also calls Copy on its BoxAttribute, so the copy
				' does not share the attribute object with this box.
				.ComInf = Me.ComInf.Copy()
				.Password = Me.Password
				.SearchKey = Me.SearchKey
				.WellUse = Me.WellUse
				.CommunicationPassword = Me.CommunicationPassword
				.LifeTime = Me.LifeTime
				' CCreateInf.Copy in turn copies Time, so the owner and creation time are
				' duplicated rather than shared.
				.CreateInf = Me.CreateInf.Copy()
                .ValidPassword = Me.ValidPassword
                .NumberOfFile = Me.NumberOfFile
				.ServerName = Me.ServerName
				.TrackID = Me.TrackID
			End With
			Return objCopy
		End Function

		''' <summary>
		''' 同一性の比較を行います。
		''' </summary>
		''' <param name="objInfo">比較を行うクラス</param>
		''' <returns>true:一致,false:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
			' objInfo must not be Nothing: its properties are read without a check, so a Nothing
			' argument throws NullReferenceException at the first comparison. String.Equals here
			' is ordinal and case-sensitive.
			Dim obj As CBoxInfo = objInfo

			If Not Me.BoxID.Equals(obj.BoxID) Then
				Return False
			End If
			If Not Me.Name.Equals(obj.Name) Then
				Return False
			End If
			' Binds to CCommonBoxInf's typed Equals overload, so the nested object is compared
			' field by field rather than by reference.
			If Not Me.ComInf.Equals(obj.ComInf) Then
				Return False
			End If
			If Not Me.Password.Equals(obj.Password) Then
				Return False
			End If
			If Not Me.SearchKey.Equals(obj.SearchKey) Then
				Return False
			End If
			If Not Me.WellUse.Equals(obj.WellUse) Then
				Return False
			End If
			If Not Me.CommunicationPassword.Equals(obj.CommunicationPassword) Then
				Return False
			End If
			If Not Me.LifeTime.Equals(obj.LifeTime) Then
				Return False
			End If
			If Not Me.CreateInf.Equals(obj.CreateInf) Then
				Return False
			End If
			If Not Me.ValidPassword.Equals(obj.ValidPassword) Then
				Return False
			End If
			If Not Me.NumberOfFile.Equals(obj.NumberOfFile) Then
				Return False
			End If
			If Not Me.ServerName.Equals(obj.ServerName) Then
				Return False
            End If
			If Not Me.TrackID.Equals(obj.TrackID) Then
				Return False
            End If
            ' Clearing the local only drops this method's reference; the caller's object is
            ' unaffected.
            obj = Nothing
			Return True
		End Function

#Region " public Static Method "

		' ヘッダーに名称
		Private Shared m_PackageDataName As New Collections.Specialized.StringCollection()

		' 優先順で設定している
		Shared Sub New()
			' The order added here is the header's column order. GetPackageDataRecord appends its
			' values in this same order so the columns line up.
			m_PackageDataName.Add("BoxInfoBoxID")
			m_PackageDataName.Add("BoxOwnerUserName")
			m_PackageDataName.Add("BoxOwnerServerIndex")
			m_PackageDataName.Add("BoxOwnerDirectServerName")
			m_PackageDataName.Add("CreateConditionAuto")
			m_PackageDataName.Add("BoxInfoBoxName")
            m_PackageDataName.Add("BoxInfoBoxPassword")
            m_PackageDataName.Add("BoxInfoSearchKey")
            m_PackageDataName.Add("BoxInfoLifeTime")
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")

        End Sub

		''' <summary>
		''' ヘッダーを取得
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetPackageHeader() As String
			' Joins the ten names with tabs. Indexes 0 to Count - 2 each get a trailing tab and
			' the last name is appended bare, so the header starts with BoxInfoBoxID, ends with
			' BoxInfoLifeTimeMinute, and has no tab at the end.
			Dim strServer As New StringBuilder()
			For idx As Integer = 0 To m_PackageDataName.Count - 2
				strServer.Append(m_PackageDataName(idx) + ControlChars.Tab)
			Next
			strServer.Append(m_PackageDataName(m_PackageDataName.Count - 1))

			Return strServer.ToString()
		End Function
#End Region

#Region " public Method "

		''' <summary>
		''' 内容を取得
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetPackageDataRecord() As String
            ' Builds one row whose columns follow the header: box ID, owner user name, server
            ' index "1", an empty direct server name, "True" for automatic creation, name,
            ' password, search key, and two empty lifetime columns. Each value, including the
            ' last, is followed by a tab.
            Dim strServer As New StringBuilder()
            strServer.Append(Me.BoxID + ControlChars.Tab)
            strServer.Append(Me.CreateInf.UserName + ControlChars.Tab)
            strServer.Append("1" + ControlChars.Tab)
            strServer.Append(ControlChars.Tab)
            ' Boolean.TrueString supplies the text "True".
            strServer.Append((Boolean.TrueString + ControlChars.Tab))
            strServer.Append(Me.Name + ControlChars.Tab)
            strServer.Append(Me.Password + ControlChars.Tab)
            strServer.Append(Me.SearchKey + ControlChars.Tab)
            strServer.Append(ControlChars.Tab)
            strServer.Append(ControlChars.Tab)
            Return strServer.ToString()
		End Function
#End Region

	End Class
End Namespace
