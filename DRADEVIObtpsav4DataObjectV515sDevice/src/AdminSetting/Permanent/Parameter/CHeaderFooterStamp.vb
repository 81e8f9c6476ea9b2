' Holds one header/footer stamp setting as seven strings and four child objects, with a
' constructor that fills every member, a Copy that clones it and a typed Equals that compares it.
' Copy and Equals walk the same eleven members in the same order and pass the child objects to
' their own Copy and Equals. A new member therefore has to be added to the constructor, Copy and
' Equals together. The XmlType attribute makes XmlSerializer use HeaderFooterStamp as the XML type
' name instead of the class name.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    
    ''' <summary>
    ''' ヘッダフッダ 用クラス
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="HeaderFooterStamp")> _
    Public Class CHeaderFooterStamp

#Region "Const"
		'文字タイプ
		Public Const CHARACTERTYPE_SERIF As String = "Serif"
		''' <summary>
		''' Alternative CharacterType value beside the serif constant. The setter stores any string,
		''' so nothing here limits CharacterType to these two.
		''' </summary>
		Public Const CHARACTERTYPE_SUNSERIF As String = "SunSerif"
#End Region

#Region "Declaration"
        ''' <summary>
        ''' Starts as an empty string rather than "Off". Equals compares ordinally, so a stamp
        ''' holding "" and one holding "Off" are unequal.
        ''' </summary>
        Private myEnable As String
		Private myHeaderFooterID As String
		Private myHeaderFooterName As String
		Private myOnly1stPage As String
		Private myColor As String
		Private myCharacterSize As String
		Private myCharacterType As String
		''' <summary>
		''' This field and the three below are objects made by the constructor. Header and Footer
		''' are two separate instances; assigning one object to both would let an edit through
		''' either one show in the other.
		''' </summary>
		Private myDistributionNumberInf As CHeaderFooterDistributionNumberInf
		Private myDateTimeInf As CHeaderFooterDateTimeInf
		Private myHeader As CHeaderFooter
		Private myFooter As CHeaderFooter
#End Region

#Region "Field"
		''' <summary>
		''' 有効
		''' </summary>
		Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
		End Property

		''' <summary>
		''' Header/Footer Id
		''' </summary>
		Public Property HeaderFooterID() As String
			Get
				Return Me.myHeaderFooterID
			End Get
			Set(ByVal Value As String)
				Me.myHeaderFooterID = Value
			End Set
		End Property

		''' <summary>
		''' Header/Footer Name
		''' </summary>
		Public Property HeaderFooterName() As String
			Get
				Return Me.myHeaderFooterName
			End Get
			Set(ByVal Value As String)
				Me.myHeaderFooterName = Value
			End Set
		End Property

		''' <summary>
		''' Only1stPage
		''' </summary>
		Public Property Only1stPage() As String
			Get
				Return Me.myOnly1stPage
			End Get
			Set(ByVal Value As String)
				Me.myOnly1stPage = Value
			End Set
		End Property

		''' <summary>
		''' カラー
		''' </summary>
		Public Property Color() As String
			Get
				Return Me.myColor
			End Get
			Set(ByVal Value As String)
				Me.myColor = Value
			End Set
		End Property

		''' <summary>
		''' 文字の大きさ
		''' </summary>
		Public Property CharacterSize() As String
			Get
				Return Me.myCharacterSize
			End Get
			Set(ByVal Value As String)
				Me.myCharacterSize = Value
			End Set
		End Property

		''' <summary>
		''' 文字タイプ
		''' </summary>
		Public Property CharacterType() As String
			Get
				Return Me.myCharacterType
			End Get
			Set(ByVal Value As String)
				Me.myCharacterType = Value
			End Set
		End Property

		''' <summary>
		''' 配信番号
		''' </summary>
		Public Property DistributionNumberInf() As CHeaderFooterDistributionNumberInf
			Get
				Return Me.myDistributionNumberInf
			End Get
			Set(ByVal Value As CHeaderFooterDistributionNumberInf)
				Me.myDistributionNumberInf = Value
			End Set
		End Property

		''' <summary>
		''' 日付種類/時刻種類
		''' </summary>
		Public Property DateTimeInf() As CHeaderFooterDateTimeInf
			Get
				Return Me.myDateTimeInf
			End Get
			Set(ByVal Value As CHeaderFooterDateTimeInf)
				Me.myDateTimeInf = Value
			End Set
		End Property

		''' <summary>
		''' ヘッダー
		''' </summary>
		Public Property Header() As CHeaderFooter
			Get
				Return Me.myHeader
			End Get
			Set(ByVal Value As CHeaderFooter)
				Me.myHeader = Value
			End Set
		End Property

		''' <summary>
		''' フッダー
		''' </summary>
		Public Property Footer() As CHeaderFooter
			Get
				Return Me.myFooter
			End Get
			Set(ByVal Value As CHeaderFooter)
				Me.myFooter = Value
			End Set
		End Property

#End Region

#Region "Constractor"
        ''' <summary>
        ''' XmlSerializer runs this constructor before it applies the XML, so members absent from
        ''' the XML keep these defaults. Every member also starts non-Nothing, which Copy and Equals
        ''' rely on.
        ''' </summary>
        Public Sub New()
            myEnable = ""
			myHeaderFooterID = "1"
			myHeaderFooterName = ""
			myOnly1stPage = "Off"
			myColor = "Black"
			myCharacterSize = "Point10"
			myCharacterType = CHARACTERTYPE_SERIF
			myDistributionNumberInf = New CHeaderFooterDistributionNumberInf
			myDateTimeInf = New CHeaderFooterDateTimeInf
			myHeader = New CHeaderFooter
			myFooter = New CHeaderFooter
		End Sub
#End Region

#Region "Method"
		''' <summary>
		''' ディープコピー
		''' </summary>
		''' <returns>自身の複製</returns>
		Public Function Copy() As CHeaderFooterStamp
			' New runs the constructor first, but every member is overwritten below, so no default
			' reaches the copy.
			Dim objResult As New CHeaderFooterStamp
			With objResult
				' Sharing the string references is enough because .NET strings are immutable.
				.Enable = Me.Enable
				.HeaderFooterID = Me.HeaderFooterID
				.HeaderFooterName = Me.HeaderFooterName
				.Only1stPage = Me.Only1stPage
				.Color = Me.Color
				.CharacterSize = Me.CharacterSize
				.CharacterType = Me.CharacterType
				' The children take the result of their own Copy instead of this instance's
				' references. A child set to Nothing raises NullReferenceException here.
				.DistributionNumberInf = Me.DistributionNumberInf.Copy()
				.DateTimeInf = Me.DateTimeInf.Copy()
				.Header = Me.Header.Copy()
				.Footer = Me.Footer.Copy()
			End With
			Return objResult
		End Function

		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">比較相手</param>
		''' <returns>true / false (同一である / ない)</returns>
		Public Overloads Function Equals(ByVal objInfo As CHeaderFooterStamp) As Boolean
			'オブジェクト内の項目を比較
			With objInfo
				' Members are checked in declaration order, and the first mismatch returns False.
				' Strings use ordinal, case-sensitive String.Equals, so "Black" and "black"
				' differ. A Nothing objInfo, or a Nothing string on this side, raises
				' NullReferenceException; Nothing only on objInfo's side compares unequal.
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.HeaderFooterID.Equals(.HeaderFooterID) Then
					Return False
				End If
				If Not Me.HeaderFooterName.Equals(.HeaderFooterName) Then
					Return False
				End If
				If Not Me.Only1stPage.Equals(.Only1stPage) Then
					Return False
				End If
				If Not Me.Color.Equals(.Color) Then
					Return False
				End If
				If Not Me.CharacterSize.Equals(.CharacterSize) Then
					Return False
				End If
				If Not Me.CharacterType.Equals(.CharacterType) Then
					Return False
				End If
				' Each of the four children is compared by calling its Equals with objInfo's
				' matching child, so how deep equality goes depends on those methods.
				If Not Me.DistributionNumberInf.Equals(.DistributionNumberInf) Then
					Return False
				End If
				If Not Me.DateTimeInf.Equals(.DateTimeInf) Then
					Return False
				End If
				If Not Me.Header.Equals(.Header) Then
					Return False
				End If
				If Not Me.Footer.Equals(.Footer) Then
					Return False
				End If
			End With
			' Reached only when all eleven members matched. Because this is Overloads rather than
			' Overrides, it runs only for arguments typed CHeaderFooterStamp; calls through Object
			' keep reference equality.
			Return True
        End Function
#End Region

	End Class

End Namespace
