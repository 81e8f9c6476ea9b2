' Holds the copy preset values an administrator can fix for users: twelve string settings and one
' nested CAmsSelect object. Every string starts empty and the nested object starts as a new
' instance, so a fresh object can be copied and compared at once. Copy moves each string across
' and asks the nested object for its own copy. Equals walks the thirteen members in declaration
' order and returns False at the first mismatch. The constructor, Copy and Equals each list the
' members explicitly, so all three must be updated together when a setting is added or removed.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 管理員可以預先設置用戶的一些功能，如果下列所示的用戶未設置或設置為'停用'，代表設置無效
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CCopySetting
        ''' <summary>
        ''' Each string member keeps the raw setting text. No parsing or range check happens in this
        ''' class, so any text set here is copied and compared as is.
        ''' </summary>
        Private myAutoSort As String
        Private myMagnification As String
        ''' <summary>
        ''' Names such as A6WithPaostCard and PriorityBrankSheetTray are public property names, and
        ''' XmlSerializer uses them as element names, so renaming them changes the serialized form.
        ''' </summary>
        Private myA6WithPaostCard As String
        Private mySmallSizeCopy As String
        Private myAutoBooklet As String
        Private myInterSheetTray As String
        Private myPriorityBrankSheetTray As String
        ''' <summary>
        ''' This is the only nested member in this class, which is why Copy calls its Copy method
        ''' instead of sharing the reference.
        ''' </summary>
        Private myAmsSelect As Parameter.CAmsSelect
        Private myForceTraySelect As String
        Private myReversePaper As String
        Private myPlatenCopyDirection As String
        Private myValidDigitShiftValue As String
        Private myThreeFoldingSide As String

        ''' <summary>
        ''' 自動順序
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoSort() As String
            Get
                Return myAutoSort
            End Get
            Set(ByVal value As String)
                ' Setters accept any text, including Nothing. A Nothing string makes a later
                ' Equals call on this object throw when it reaches that member.
                myAutoSort = value
            End Set
        End Property
        ''' <summary>
        ''' 修改顯示尺寸
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Magnification() As String
            Get
                Return myMagnification
            End Get
            Set(ByVal value As String)
                myMagnification = value
            End Set
        End Property
        ''' <summary>
        ''' A6/明信片
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property A6WithPaostCard() As String
            Get
                Return myA6WithPaostCard
            End Get
            Set(ByVal value As String)
                myA6WithPaostCard = value
            End Set
        End Property
        ''' <summary>
        ''' 自動縮小/放大
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SmallSizeCopy() As String
            Get
                Return mySmallSizeCopy
            End Get
            Set(ByVal value As String)
                mySmallSizeCopy = value
            End Set
        End Property
        ''' <summary>
        ''' 雜誌模式
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoBooklet() As String
            Get
                Return myAutoBooklet
            End Get
            Set(ByVal value As String)
                myAutoBooklet = value
            End Set
        End Property
        ''' <summary>
        ''' 中間頁插紙匣
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InterSheetTray() As String
            Get
                Return myInterSheetTray
            End Get
            Set(ByVal value As String)
                myInterSheetTray = value
            End Set
        End Property
        ''' <summary>
        ''' 優先紙匣設置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PriorityBrankSheetTray() As String
            Get
                Return myPriorityBrankSheetTray
            End Get
            Set(ByVal value As String)
                myPriorityBrankSheetTray = value
            End Set
        End Property
        ''' <summary>
        ''' 自動影像濃度調整
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AmsSelect() As Parameter.CAmsSelect
            Get
                Return myAmsSelect
            End Get
            Set(ByVal value As Parameter.CAmsSelect)
                ' The setter stores the given reference as is. Passing Nothing here would make
                ' later Copy and Equals calls throw when they call through it.
                myAmsSelect = value
            End Set
        End Property
        ''' <summary>
        ''' 按下'Select a Paper Tray'按鍵後執行強制紙盒選擇
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ForceTraySelect() As String
            Get
                Return myForceTraySelect
            End Get
            Set(ByVal value As String)
                myForceTraySelect = value
            End Set
        End Property
        ''' <summary>
        ''' 雙面時自動供紙
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReversePaper() As String
            Get
                Return myReversePaper
            End Get
            Set(ByVal value As String)
                myReversePaper = value
            End Set
        End Property
        ''' <summary>
        ''' 設定面板複印或掃描方向
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PlatenCopyDirection() As String
            Get
                Return myPlatenCopyDirection
            End Get
            Set(ByVal value As String)
                myPlatenCopyDirection = value
            End Set
        End Property
        ''' <summary>
        ''' 旋轉方向
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValidDigitShiftValue() As String
            Get
                Return myValidDigitShiftValue
            End Get
            Set(ByVal value As String)
                myValidDigitShiftValue = value
            End Set
        End Property
        ''' <summary>
        ''' 三等分中的側面2次折頁時設置方向
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ThreeFoldingSide() As String
            Get
                Return myThreeFoldingSide
            End Get
            Set(ByVal value As String)
                myThreeFoldingSide = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' Empty strings instead of Nothing keep Equals from throwing on a new instance, since
            ' it calls String.Equals on Me's value first.
            myAutoSort = ""
            myMagnification = ""
            myA6WithPaostCard = ""
            mySmallSizeCopy = ""
            myAutoBooklet = ""
            myInterSheetTray = ""
            myPriorityBrankSheetTray = ""
            ' Created here so AmsSelect is never Nothing on a new object, which Copy and Equals
            ' rely on.
            myAmsSelect = New Parameter.CAmsSelect         '自動影像濃度調整
            myForceTraySelect = ""
            myReversePaper = ""
            myPlatenCopyDirection = ""
            myValidDigitShiftValue = ""
            myThreeFoldingSide = ""
        End Sub

        ''' <summary>
        ''' 複製物件
        ''' </summary>
        ''' <returns>回傳複製物件</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCopySetting
            ' The fresh CAmsSelect made by this new instance's constructor is overwritten below by
            ' a copy of this object's one.
            Dim objInfo As New CCopySetting

            With objInfo
                ' Strings are immutable, so sharing the reference for each string setting is
                ' enough to keep the copy independent.
                .AutoSort = Me.AutoSort
                .Magnification = Me.Magnification
                .A6WithPaostCard = Me.A6WithPaostCard
                .SmallSizeCopy = Me.SmallSizeCopy
                .AutoBooklet = Me.AutoBooklet
                .InterSheetTray = Me.InterSheetTray
                .PriorityBrankSheetTray = Me.PriorityBrankSheetTray
                ' This calls the nested Copy rather than sharing the reference, so changing
                ' AmsSelect on the result leaves this object unchanged.
                .AmsSelect = Me.AmsSelect.Copy
                .ForceTraySelect = Me.ForceTraySelect
                .ReversePaper = Me.ReversePaper
                .PlatenCopyDirection = Me.PlatenCopyDirection
                .ValidDigitShiftValue = Me.ValidDigitShiftValue
                ' This is the final member copied, and the order here mirrors the field order,
                ' which makes a missing member easier to spot.
                .ThreeFoldingSide = Me.ThreeFoldingSide
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Both objects must be non-null and hold no Nothing members, because each line calls
        ''' Equals on Me's member and reads objInfo's member without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopySetting) As Boolean

            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "ON" against "On" returns False
                ' at this first check and no later member is examined.
                If Not Me.AutoSort.Equals(.AutoSort) Then
                    Return False
                End If
                If Not Me.Magnification.Equals(.Magnification) Then
                    Return False
                End If
                If Not Me.A6WithPaostCard.Equals(.A6WithPaostCard) Then
                    Return False
                End If
                If Not Me.SmallSizeCopy.Equals(.SmallSizeCopy) Then
                    Return False
                End If
                If Not Me.AutoBooklet.Equals(.AutoBooklet) Then
                    Return False
                End If
                If Not Me.InterSheetTray.Equals(.InterSheetTray) Then
                    Return False
                End If
                If Not Me.PriorityBrankSheetTray.Equals(.PriorityBrankSheetTray) Then
                    Return False
                End If
                ' Equality of the nested object is left to CAmsSelect.Equals, so its rules decide
                ' this step.
                If Not Me.AmsSelect.Equals(.AmsSelect) Then
                    Return False
                End If
                If Not Me.ForceTraySelect.Equals(.ForceTraySelect) Then
                    Return False
                End If
                If Not Me.ReversePaper.Equals(.ReversePaper) Then
                    Return False
                End If
                If Not Me.PlatenCopyDirection.Equals(.PlatenCopyDirection) Then
                    Return False
                End If
                If Not Me.ValidDigitShiftValue.Equals(.ValidDigitShiftValue) Then
                    Return False
                End If
                ' Reaching here means the twelve earlier members matched, and this is the last
                ' check before True.
                If Not Me.ThreeFoldingSide.Equals(.ThreeFoldingSide) Then
                    Return False
                End If
            End With
            ' True means all thirteen members matched under the comparisons above.
            Return True

        End Function
    End Class
End Namespace
