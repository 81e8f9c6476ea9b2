' Holds a printer's general default settings, mostly as free-form strings, plus nested resolution,
' fold and skip-job objects, and a small application-membership record. Every string field starts
' as an empty string and every nested object is created with the instance, so Copy and Equals can
' call members on them directly. Copy assigns strings directly and sends nested objects through
' their own Copy. Equals walks the fields in declaration order and returns False at the first
' difference. IsEdgeAdjustment and IsEdgeAdjustmentExt are Boolean views over the On/Off strings
' and are kept out of XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

	''' <summary>
	''' 共通設定 用クラス
	''' </summary>
    Public Class CGeneralSetting

#Region "Declaration"

        ''' <summary>
        ''' Starts as an empty string rather than Nothing because Equals calls Me.DefaultPdl.Equals,
        ''' and the other string fields the same way; assigning Nothing through a property would
        ''' make that call throw.
        ''' </summary>
        Private myDefaultPdl As String = ""
        Private myPaperSource As String = ""
        Private myDuplex As String = ""
        Private myCopies As String = ""
        Private myOrientation As String = ""
        Private mySizeCode As String = ""
        Private myStaple As String = ""
        Private myPunch As String = ""
        Private myBinding As String = ""
        Private mySpoolMode As String = ""
        Private myBanner As String = ""
        Private myBannerPageTray As String = ""
        Private myCopyJobTimeOut As String = ""
		Private myOutputOrder As String = ""
		Private myGeneralPageOrder As String = ""
		Private myCollate As String = ""
		Private myReplacePaper As String = ""
		Private myPagePerSheet As String = ""
		Private myBooklet As String = ""
		Private myPrintPositionWide As String = ""
		Private myTrayChain As String = ""
		''' <summary>
		''' Created with the instance so Copy can call Resolution.Copy and Equals can call
		''' Resolution.Equals without a prior null check.
		''' </summary>
		Private myResolution As New Common.CCommonResolution
		Private myOffset As String = ""
		Private myStapleFoldTrimming As String = ""
		Private myLineAdjustment As String = ""
		''' <summary>
		''' Read as On/Off by IsEdgeAdjustment; any text other than "On", including the initial
		''' empty string, reads as disabled.
		''' </summary>
		Private myEdgeAdjustment As String = ""
		''' <summary>
		''' Holds the text behind IsEdgeAdjustmentExt, read with the same On/Off rule.
		''' </summary>
		Private myEdgeAdjustmentExt As String = ""
		''' <summary>
		''' Created here for the same reason as Resolution; replacing it with Nothing through its
		''' property would make Copy and Equals throw.
		''' </summary>
		Private myFoldSetting As New CFoldSetting
        Private mySkipJob As New CSkipJob

#End Region

#Region "Field"

        ''' <summary>
        ''' デフォルトPDL
        ''' </summary>
        Public Property DefaultPdl() As String
            Get
                ' Getters hand out the stored string itself; strings cannot be changed in place,
                ' so the setting changes only through the setter.
                Return Me.myDefaultPdl
            End Get
            Set(ByVal Value As String)
                Me.myDefaultPdl = Value
            End Set
        End Property

        ''' <summary>
        ''' 給紙段
        ''' </summary>
        Public Property PaperSource() As String
            Get
                Return Me.myPaperSource
            End Get
            Set(ByVal Value As String)
                Me.myPaperSource = Value
            End Set
        End Property

        ''' <summary>
        ''' 両面
        ''' </summary>
        Public Property Duplex() As String
            Get
                Return Me.myDuplex
            End Get
            Set(ByVal Value As String)
                Me.myDuplex = Value
            End Set
        End Property

        ''' <summary>
        ''' 部数
        ''' </summary>
        Public Property Copies() As String
            Get
                Return Me.myCopies
            End Get
            Set(ByVal Value As String)
                Me.myCopies = Value
            End Set
        End Property

        ''' <summary>
        ''' 用紙方向
        ''' </summary>
        Public Property Orientation() As String
            Get
                Return Me.myOrientation
            End Get
            Set(ByVal Value As String)
                Me.myOrientation = Value
            End Set
        End Property

        ''' <summary>
        ''' 用紙サイズ
        ''' </summary>
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' ステープル
        ''' </summary>
        Public Property Staple() As String
            Get
                Return Me.myStaple
            End Get
            Set(ByVal Value As String)
                Me.myStaple = Value
            End Set
        End Property

        ''' <summary>
        ''' パンチ
        ''' </summary>
        Public Property Punch() As String
            Get
                Return Me.myPunch
            End Get
            Set(ByVal Value As String)
                Me.myPunch = Value
            End Set
        End Property

        ''' <summary>
        ''' 製本
        ''' </summary>
        Public Property Binding() As String
            Get
                Return Me.myBinding
            End Get
            Set(ByVal Value As String)
                Me.myBinding = Value
            End Set
        End Property

        ''' <summary>
        ''' スプールモード
        ''' </summary>
        Public Property SpoolMode() As String
            Get
                Return Me.mySpoolMode
            End Get
            Set(ByVal Value As String)
                Me.mySpoolMode = Value
            End Set
        End Property

        ''' <summary>
        ''' バナーページ設定
        ''' </summary>
        Public Property Banner() As String
            Get
                Return Me.myBanner
            End Get
            Set(ByVal Value As String)
                Me.myBanner = Value
            End Set
        End Property

        ''' <summary>
        ''' BannerPage出力段
        ''' </summary>
        Public Property BannerPageTray() As String
            Get
                Return Me.myBannerPageTray
            End Get
            Set(ByVal Value As String)
                Me.myBannerPageTray = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー機能のタイムアウト設定
        ''' </summary>
        Public Property CopyJobTimeOut() As String
            Get
                Return Me.myCopyJobTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myCopyJobTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' 集約出力順序
        ''' </summary>
		Public Property OutputOrder() As String
			Get
				Return Me.myOutputOrder
			End Get
			Set(ByVal Value As String)
				Me.myOutputOrder = Value
			End Set
		End Property

		''' <summary>
		''' 共通ページ順(応用機能)
		''' </summary>
		Public Property GeneralPageOrder() As String
			Get
				Return Me.myGeneralPageOrder
			End Get
			Set(ByVal Value As String)
				Me.myGeneralPageOrder = Value
			End Set
		End Property

		''' <summary>
		''' 丁合い
		''' </summary>
		Public Property Collate() As String
			Get
				Return Me.myCollate
			End Get
			Set(ByVal Value As String)
				Me.myCollate = Value
			End Set
		End Property

		''' <summary>
		''' 代行
		''' </summary>
		Public Property ReplacePaper() As String
			Get
				Return Me.myReplacePaper
			End Get
			Set(ByVal Value As String)
				Me.myReplacePaper = Value
			End Set
		End Property

		''' <summary>
		''' 1枚に集約
		''' </summary>
		Public Property PagePerSheet() As String
			Get
				Return Me.myPagePerSheet
			End Get
			Set(ByVal Value As String)
				Me.myPagePerSheet = Value
			End Set
		End Property

		''' <summary>
		''' 小冊子
		''' </summary>
		Public Property Booklet() As String
			Get
				Return Me.myBooklet
			End Get
			Set(ByVal Value As String)
				Me.myBooklet = Value
			End Set
		End Property

		''' <summary>
		''' 印字面合わせ
		''' </summary>
		Public Property PrintPositionWide() As String
			Get
				Return Me.myPrintPositionWide
			End Get
			Set(ByVal Value As String)
				Me.myPrintPositionWide = Value
			End Set
		End Property

		''' <summary>
		''' トレイチェンジ
		''' </summary>
		Public Property TrayChain() As String
			Get
				Return Me.myTrayChain
			End Get
			Set(ByVal Value As String)
				Me.myTrayChain = Value
			End Set
		End Property

		''' <summary>
		''' 印字速度
		''' </summary>
		Public Property Resolution() As Common.CCommonResolution
			Get
				Return Me.myResolution
			End Get
			Set(ByVal Value As Common.CCommonResolution)
				' Stores the caller's object without copying, so later changes through either
				' reference show in both; Copy is what gives a separate object.
				Me.myResolution = Value
			End Set
		End Property

		''' <summary>
		''' 印刷動作後のオフセット指示
		''' </summary>
		Public Property Offset() As String
			Get
				Return Me.myOffset
			End Get
			Set(ByVal Value As String)
				Me.myOffset = Value
			End Set
		End Property

		''' <summary>
		''' ステープル[フォールド/トリミング]
		''' </summary>
		Public Property StapleFoldTrimming() As String
			Get
				Return Me.myStapleFoldTrimming
			End Get
			Set(ByVal Value As String)
				Me.myStapleFoldTrimming = Value
			End Set
		End Property

		''' <summary>
		''' 周期スタンプアジャスト設定
		''' </summary>
		Public Property LineAdjustment() As String
			Get
				Return Me.myLineAdjustment
			End Get
			Set(ByVal Value As String)
				Me.myLineAdjustment = Value
			End Set
		End Property

		''' <summary>
		''' エッジアジャスト
		''' </summary>
		Public Property EdgeAdjustment() As String
			Get
				Return Me.myEdgeAdjustment
			End Get
			Set(ByVal Value As String)
				Me.myEdgeAdjustment = Value
			End Set
		End Property

		''' <summary>
		''' エッジアジャスト(応用機能)
		''' </summary>
		Public Property EdgeAdjustmentExt() As String
			Get
				Return Me.myEdgeAdjustmentExt
			End Get
			Set(ByVal Value As String)
				Me.myEdgeAdjustmentExt = Value
			End Set
		End Property

		''' <summary>
		''' フォールド設定(本体機能)
		''' </summary>
		Public Property FoldSetting() As CFoldSetting
			Get
				Return Me.myFoldSetting
			End Get
			Set(ByVal Value As CFoldSetting)
				' Like Resolution, the object is shared with the caller, not copied.
				Me.myFoldSetting = Value
			End Set
		End Property

		''' <summary>
		''' スキップジョブ
		''' </summary>
		Public Property SkipJob() As CSkipJob
			Get
				' Returns the live nested object, so callers editing it change this setting
				' directly.
				Return Me.mySkipJob
			End Get
			Set(ByVal Value As CSkipJob)
				Me.mySkipJob = Value
			End Set
		End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CGeneralSetting
            ' Starts from a new instance, so any field not assigned below would keep its
            ' constructor default.
            Dim objRtn As New CGeneralSetting

            With objRtn
                ' Strings are immutable, so assigning the same reference still gives an
                ' independent value for these fields.
                .DefaultPdl = Me.DefaultPdl
                .PaperSource = Me.PaperSource
                .Duplex = Me.Duplex
                .Copies = Me.Copies
                .Orientation = Me.Orientation
                .SizeCode = Me.SizeCode
                .Staple = Me.Staple
                .Punch = Me.Punch
                .Binding = Me.Binding
                .SpoolMode = Me.SpoolMode
                .Banner = Me.Banner
                .BannerPageTray = Me.BannerPageTray
                .CopyJobTimeOut = Me.CopyJobTimeOut
                .OutputOrder = Me.OutputOrder
				.GeneralPageOrder = Me.GeneralPageOrder
				.Collate = Me.Collate
                .ReplacePaper = Me.ReplacePaper
                .PagePerSheet = Me.PagePerSheet
                .Booklet = Me.Booklet
                .PrintPositionWide = Me.PrintPositionWide
                .TrayChain = Me.TrayChain
                ' Nested objects go through their own Copy instead of being assigned, which the
                ' string fields do not need.
                .Resolution = Me.Resolution.Copy()
                .Offset = Me.Offset
                .StapleFoldTrimming = Me.StapleFoldTrimming
                .LineAdjustment = Me.LineAdjustment
                .EdgeAdjustment = Me.EdgeAdjustment
                .EdgeAdjustmentExt = Me.EdgeAdjustmentExt
                .FoldSetting = Me.FoldSetting.Copy()
                .SkipJob = Me.SkipJob.Copy()
            End With

            Return objRtn
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CGeneralSetting) As Boolean

            ' objInfo must not be Nothing, since its members are read inside With. String.Equals
            ' is ordinal and case-sensitive, so "On" and "on" differ.
            With objInfo
                'デフォルトPDL
                If Not Me.DefaultPdl.Equals(.DefaultPdl) Then
                    ' Each check returns at the first mismatch, so later fields are not examined
                    ' once one differs.
                    Return False
                End If

                '給紙段
                If Not Me.PaperSource.Equals(.PaperSource) Then
                    Return False
                End If

                '両面
                If Not Me.Duplex.Equals(.Duplex) Then
                    Return False
                End If

                '部数
                If Not Me.Copies.Equals(.Copies) Then
                    Return False
                End If

                '用紙方向
                If Not Me.Orientation.Equals(.Orientation) Then
                    Return False
                End If

                '用紙サイズ
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If

                'ステープル
                If Not Me.Staple.Equals(.Staple) Then
                    Return False
                End If

                'パンチ
                If Not Me.Punch.Equals(.Punch) Then
                    Return False
                End If

                '製本
                If Not Me.Binding.Equals(.Binding) Then
                    Return False
                End If

                'スプールモード
                If Not Me.SpoolMode.Equals(.SpoolMode) Then
                    Return False
                End If

                'バナーページ設定
                If Not Me.Banner.Equals(.Banner) Then
                    Return False
                End If

                'BannerPage出力段
                If Not Me.BannerPageTray.Equals(.BannerPageTray) Then
                    Return False
                End If

                'コピー機能のタイムアウト設定
                If Not Me.CopyJobTimeOut.Equals(.CopyJobTimeOut) Then
                    Return False
                End If

                '集約出力順序
                If Not Me.OutputOrder.Equals(.OutputOrder) Then
                    Return False
                End If

				'共通ページ順(応用機能)
				If Not Me.GeneralPageOrder.Equals(.GeneralPageOrder) Then
					Return False
				End If

				'丁合い
				If Not Me.Collate.Equals(.Collate) Then
					Return False
				End If

				'代行
				If Not Me.ReplacePaper.Equals(.ReplacePaper) Then
					Return False
				End If

				'1枚に集約
				If Not Me.PagePerSheet.Equals(.PagePerSheet) Then
					Return False
				End If

				'小冊子
				If Not Me.Booklet.Equals(.Booklet) Then
					Return False
				End If

				'印字面合わせ
				If Not Me.PrintPositionWide.Equals(.PrintPositionWide) Then
					Return False
				End If

				'トレイチェンジ
				If Not Me.TrayChain.Equals(.TrayChain) Then
					Return False
				End If

				'印字速度
				If Not Me.Resolution.Equals(.Resolution) Then
					' Nested objects are compared through their own Equals overloads, so what
					' counts as equal for them is decided there.
					Return False
				End If

				'印刷動作後のオフセット指示
				If Not Me.Offset.Equals(.Offset) Then
					Return False
				End If

				'ステープル[フォールド/トリミング]
				If Not Me.StapleFoldTrimming.Equals(.StapleFoldTrimming) Then
					Return False
				End If

				'周期スタンプアジャスト設定
				If Not Me.LineAdjustment.Equals(.LineAdjustment) Then
					Return False
				End If

				'エッジアジャスト
				If Not Me.EdgeAdjustment.Equals(.EdgeAdjustment) Then
					Return False
				End If

				'エッジアジャスト(応用機能)
				If Not Me.EdgeAdjustmentExt.Equals(.EdgeAdjustmentExt) Then
					Return False
				End If

				'フォールド設定(本体機能)
				If Not Me.FoldSetting.Equals(.FoldSetting) Then
					Return False
				End If

				'スキップジョブ
                If Not Me.SkipJob.Equals(.SkipJob) Then
                    Return False
                End If
            End With

            ' Reached only when every string and nested object matched; two fresh instances
            ' compare equal because all strings start as "".
            Return True
        End Function

#End Region

        ''' <summary>
        ''' Kept out of XML so the setting is serialized once, as the EdgeAdjustment string; this
        ''' property only converts that string to and from a Boolean.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEdgeAdjustment() As Boolean
            Get
                ' Nothing and the empty string both read as False, so an unset value and an
                ' explicit "Off" look the same through this property.
                If (Me.EdgeAdjustment Is Nothing) OrElse ("".Equals(Me.EdgeAdjustment)) Then
                    Return False
                Else
                    ' Only text equal to "On" gives True; any other value, such as "Off", reads as
                    ' disabled.
                    If Me.EdgeAdjustment = "On" Then
                        Return True
                    Else
                        Return False
                    End If
                End If
			End Get
			Set(ByVal value As Boolean)
				' Always writes "On" or "Off", never the empty string. Setting False on a fresh
				' instance therefore changes EdgeAdjustment from "" to "Off", and Equals against
				' an untouched instance then returns False.
				If value Then
					Me.EdgeAdjustment = "On"
				Else
                    Me.EdgeAdjustment = "Off"
                End If
            End Set
        End Property

		<XmlIgnore()> _
		Public Property IsEdgeAdjustmentExt() As Boolean
			Get
				' Same rules as IsEdgeAdjustment: Nothing or "" reads as False, and only "On"
				' reads as True.
				If (Me.EdgeAdjustmentExt Is Nothing) OrElse ("".Equals(Me.EdgeAdjustmentExt)) Then
					Return False
				Else
					If Me.EdgeAdjustmentExt = "On" Then
						Return True
					Else
						Return False
					End If
				End If
			End Get
			Set(ByVal value As Boolean)
				' A stored "" becomes "Off" after setting False, so the string and the Equals
				' result change even though the Boolean read stays False.
				If value Then
					Me.EdgeAdjustmentExt = "On"
				Else
					Me.EdgeAdjustmentExt = "Off"
				End If
			End Set
		End Property
	End Class

    ''' <summary>
    ''' 所属アプリケーション(ビジネスカードPRO(共通))
    ''' </summary>
    Public Class CGroupAffiliationApp

#Region "Declaration"
        ''' <summary>
        ''' All three fields start as empty strings, which Equals depends on because it calls Equals
        ''' on this instance's own values.
        ''' </summary>
        Private myAppId As String = ""
        Private myAppName As String = ""
        Private myAppGroupIndex As String = ""
#End Region

#Region "Field"
        ''' <summary>
        ''' AppId
        ''' </summary>
        Public Property AppId() As String
            Get
                Return Me.myAppId
            End Get
            Set(ByVal value As String)
                Me.myAppId = value
            End Set
        End Property
        ''' <summary>
        ''' AppName
        ''' </summary>
        Public Property AppName() As String
            Get
                Return Me.myAppName
            End Get
            Set(ByVal value As String)
                Me.myAppName = value
            End Set
        End Property
        ''' <summary>
        ''' AppGroupIndex
        ''' </summary>
        Public Property AppGroupIndex() As String
            Get
                Return Me.myAppGroupIndex
            End Get
            Set(ByVal value As String)
                Me.myAppGroupIndex = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CGroupAffiliationApp
            Dim objResult As New CGroupAffiliationApp()
            With objResult
				' Plain string assignment gives a full copy here, as the class holds only strings.
				.AppId = Me.AppId
				.AppName = Me.AppName
                .AppGroupIndex = Me.AppGroupIndex
            End With
            Return objResult
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CGroupAffiliationApp) As Boolean
            'オブジェクト内の項目を比較
            With objInfo
                ' objInfo must not be Nothing. Fields are compared in order with case-sensitive
                ' ordinal string equality, and the first difference returns False.
                If Not Me.AppId.Equals(.AppId) Then
                    Return False
                End If
                If Not Me.AppName.Equals(.AppName) Then
                    Return False
                End If
                If Not Me.AppGroupIndex.Equals(.AppGroupIndex) Then
                    Return False
                End If
            End With
            ' Two new instances compare equal because all fields start as "".
            Return True
        End Function
#End Region
    End Class
End Namespace
