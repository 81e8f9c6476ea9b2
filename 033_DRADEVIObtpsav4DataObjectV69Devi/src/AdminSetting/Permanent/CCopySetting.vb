' Holds the permanent copy settings as twelve free-form strings and one nested tray-selection
' object, exposed through plain get/set properties with no validation. Copy creates a fresh
' instance, assigns every property and takes the nested object through its own Copy. Equals checks
' the same thirteen properties in the same order and returns False at the first difference.
' Nothing in the class interprets these values, so their allowed contents are set by the code that
' fills and consumes them.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Copy Setting
    ''' </summary>
    Public Class CCopySetting
        ''' <summary>自動ソート</summary>
        Private myAutoSort As String = ""
        ''' <summary>倍率</summary>
        Private myMagnification As String = ""
        ''' <summary>A6用紙付ポストカード</summary>
        Private myA6WithPaostCard As String = ""
        ''' <summary>小サイズコピー</summary>
        Private mySmallSizeCopy As String = ""
        ''' <summary>自動ブック作成/紙折り設定</summary>
        Private myAutoBooklet As String = ""
        ''' <summary>セパレータ／インサート指定時のスキップ給紙</summary>
        Private myInterSheetTray As String = ""
        ''' <summary>表紙・合紙・中綴じ用シート等の優先排出トレイ設定</summary>
        Private myPriorityBrankSheetTray As String = ""
        ''' <summary>トレイ選択設定</summary>
        Private myAmsSelect As New CAmsSelect
        ''' <summary>トレイ選択時の操作</summary>
        Private myForceTraySelect As String = ""
        ''' <summary>スキャン裏写り防止</summary>
        Private myReversePaper As String = ""
        ''' <summary>原稿台コピー時の ADF 丁合モードでの排紙方向</summary>
        Private myPlatenCopyDirection As String = ""
        ''' <summary>複数桁の用紙チェック無効時の設定</summary>
        Private myValidDigitShiftValue As String = ""
        ''' <summary>Zつ折りモード時のトレイ</summary>
        Private myThreeFoldingSide As String = ""
        ''' <summary>自動ソート</summary>
        Public Property AutoSort() As String
            Get
                ' Each getter returns the stored string unchanged. All string fields start as
                ' empty strings rather than Nothing.
                Return Me.myAutoSort
            End Get
            Set(ByVal value As String)
                ' Setters store any value as given. Equals calls Equals on these strings directly,
                ' so they are expected to be non-Nothing whenever two settings are compared.
                Me.myAutoSort = value
            End Set
        End Property
        ''' <summary>倍率</summary>
        Public Property Magnification() As String
            Get
                Return Me.myMagnification
            End Get
            Set(ByVal value As String)
                Me.myMagnification = value
            End Set
        End Property
        ''' <summary>A6用紙付ポストカード</summary>
        Public Property A6WithPaostCard() As String
            Get
                ' No serialization attributes are applied, so XmlSerializer uses the property name
                ' as the element name. Renaming this property changes the serialized form.
                Return Me.myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                Me.myA6WithPaostCard = value
            End Set
        End Property
        ''' <summary>小サイズコピー</summary>
        Public Property SmallSizeCopy() As String
            Get
                Return Me.mySmallSizeCopy
            End Get
            Set(ByVal value As String)
                Me.mySmallSizeCopy = value
            End Set
        End Property
        ''' <summary>自動ブック作成/紙折り設定</summary>
        Public Property AutoBooklet() As String
            Get
                Return Me.myAutoBooklet
            End Get
            Set(ByVal value As String)
                Me.myAutoBooklet = value
            End Set
        End Property
        ''' <summary>セパレータ／インサート指定時のスキップ給紙</summary>
        Public Property InterSheetTray() As String
            Get
                Return Me.myInterSheetTray
            End Get
            Set(ByVal value As String)
                Me.myInterSheetTray = value
            End Set
        End Property
        ''' <summary>表紙・合紙・中綴じ用シート等の優先排出トレイ設定</summary>
        Public Property PriorityBrankSheetTray() As String
            Get
                Return Me.myPriorityBrankSheetTray
            End Get
            Set(ByVal value As String)
                Me.myPriorityBrankSheetTray = value
            End Set
        End Property
        ''' <summary>トレイ選択設定</summary>
        Public Property AmsSelect() As CAmsSelect
            Get
                ' Returns the live nested object, so a caller who changes its members changes this
                ' setting directly. Use Copy to get a separate CCopySetting.
                Return Me.myAmsSelect
            End Get
            Set(ByVal value As CAmsSelect)
                ' Copy and Equals call members on AmsSelect without a check, so it must stay
                ' non-Nothing.
                Me.myAmsSelect = value
            End Set
        End Property
        ''' <summary>トレイ選択時の操作</summary>
        Public Property ForceTraySelect() As String
            Get
                Return Me.myForceTraySelect
            End Get
            Set(ByVal value As String)
                Me.myForceTraySelect = value
            End Set
        End Property
        ''' <summary>スキャン裏写り防止</summary>
        Public Property ReversePaper() As String
            Get
                Return Me.myReversePaper
            End Get
            Set(ByVal value As String)
                Me.myReversePaper = value
            End Set
        End Property
        ''' <summary>原稿台コピー時の ADF 丁合モードでの排紙方向</summary>
        Public Property PlatenCopyDirection() As String
            Get
                Return Me.myPlatenCopyDirection
            End Get
            Set(ByVal value As String)
                Me.myPlatenCopyDirection = value
            End Set
        End Property
        ''' <summary>複数桁の用紙チェック無効時の設定</summary>
        Public Property ValidDigitShiftValue() As String
            Get
                Return Me.myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                Me.myValidDigitShiftValue = value
            End Set
        End Property
        ''' <summary>Zつ折りモード時のトレイ</summary>
        Public Property ThreeFoldingSide() As String
            Get
                Return Me.myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                Me.myThreeFoldingSide = value
            End Set
        End Property
        ''' <summary>
        ''' プロパティのコピー
        ''' </summary>
        Public Function Copy() As CCopySetting
            ' The new instance begins with empty strings and its own default CAmsSelect. Every one
            ' of them is overwritten below.
            Dim wCP As New CCopySetting
            With wCP
                ' Strings are assigned by reference, which is enough because .NET strings are
                ' immutable. A later change to Me assigns a new string and leaves the copy alone.
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' The only nested object. It goes through CAmsSelect.Copy, so the result gets
                ' whatever that Copy returns instead of Me's instance.
                .AmsSelect = Me.AmsSelect.Copy
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With

            ' A field added to the class must also be added here and in Equals. Otherwise copies
            ' keep the default value and comparisons ignore the field.
            Return wCP
        End Function
        ''' <summary>
        ''' プロパティの比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean
            ' The parameter is typed CCopySetting, so this method is chosen only when the
            ' argument's static type is CCopySetting. A call with an Object argument goes to the
            ' inherited Object.Equals reference test instead. objInfo must not be Nothing.
            With objInfo
                ' String comparisons are ordinal and case-sensitive, so "On" against "on" returns
                ' False here.
                If Not Me.AutoSort.Equals(.AutoSort) = True Then
                    Return False
                End If
                If Not Me.Magnification.Equals(.Magnification) = True Then
                    Return False
                End If
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) = True Then
                    Return False
                End If
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) = True Then
                    Return False
                End If
                If Not Me.AutoBooklet.Equals(.AutoBooklet) = True Then
                    Return False
                End If
                If Not Me.InterSheetTray.Equals(.InterSheetTray) = True Then
                    Return False
                End If
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) = True Then
                    Return False
                End If
                ' The nested object decides its own equality through CAmsSelect.Equals.
                If Not Me.AmsSelect.Equals(.AmsSelect) = True Then
                    Return False
                End If
                If Not Me.ForceTraySelect.Equals(.ForceTraySelect) = True Then
                    Return False
                End If
                If Not Me.ReversePaper.Equals(.ReversePaper) = True Then
                    Return False
                End If
                If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) = True Then
                    Return False
                End If
                If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) = True Then
                    Return False
                End If
                If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) = True Then
                    Return False
                End If
            End With

            ' Reached only after all thirteen properties matched.
            Return True
        End Function
    End Class
End Namespace
