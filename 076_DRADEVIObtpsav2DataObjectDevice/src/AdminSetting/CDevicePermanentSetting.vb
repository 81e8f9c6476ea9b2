' Gathers the device's stored setting areas (print, copy, scan, fax, panel, power, security,
' counters and more) into one object that XmlSerializer can write under the
' DataObject.Device.AdminSetting namespace. Each area lives in its own field, created by an
' initializer so a new instance starts with no Nothing member, and is exposed through an unchecked
' read/write property. Copy builds a fresh instance and fills each property from that member's own
' Copy. Equals walks the same twenty-one members in the same order and stops at the first one
' whose own Equals reports a difference. Both methods call a method on every member, so a caller
' that assigns Nothing through a setter must put an object back before calling either.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent

Namespace AdminSetting

    ''' <summary>
    ''' デバイス永久保存情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting")> _
    Public Class CDevicePermanentSetting
        
        'デバイス用設定
        Private myPrintSetting As New Permanent.CPrintSetting           '共通プリント設定
        ''' <summary>
        ''' Like myPrintSetting above, this and each following field is created by its initializer
        ''' when the instance is built, so every property returns a default object rather than
        ''' Nothing until something else is assigned. A field added here also needs a property, a
        ''' line in Copy and a line in Equals, or copies will keep the new field's default and
        ''' comparisons will ignore it.
        ''' </summary>
        Private myCopySetting As New Permanent.CCopySetting             'コピー設定
        Private myScan As New Permanent.CScan                           'Scan共通設定
        Private myFax As New Permanent.CPermanentFax                    'FAX設定
        Private myIfax As New Permanent.CPermanentIfax                  'Ifax設定
        Private mySystemPermanentSetting As New Permanent.CSystemPermanentSetting           'システム設定
        Private myPanel As New Permanent.CPanel                         'パネル設定
        Private myPower As New Permanent.CPower                         '電源設定
        Private myDateTimeSetting As New Permanent.CDateTimeSetting     '日付・時刻設定
        Private myAlert As New Permanent.CAlert                         'アラート設定
        Private myWeeklyTimer As New Permanent.CWeeklyTimer             'ウィークリータイマー設定
        Private myImageAdjust As New Permanent.CPermanentImageAdjust    '画質調整
        Private myPaperFeedTray As New Permanent.CPaperFeedTray         '給紙/排紙
        Private myCommonPaperHandling As New Permanent.CCommonPaperHandling             '給紙/排紙(共通)
        Private myOperationLevel As New Permanent.COperationLevel       '操作権限レベル設定
        Private myScannerImageArea As New Permanent.CScannerImageArea   '原稿スキャン範囲
        Private mySecurity As New Permanent.CSecurity                   'セキュリティ
        Private myCounter As New Permanent.CCounter                     'カンウタ
        Private myAdmin As New Permanent.CAdmin                         '管理者
        Private myTsi As New Permanent.CTsi                             'Tsi設定
        Private myWorkingDaySetting As New Permanent.CWorkingDaySetting '稼働日設定

        ''' <summary>
        ''' プリント設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                ' Returns the stored object itself, not a copy, so a caller that changes it
                ' through this getter changes this instance. XmlSerializer writes this area
                ' because the property is public with both a getter and a setter.
                Return myPrintSetting
            End Get
            Set(ByVal value As Permanent.CPrintSetting)
                ' The value is stored unchecked; if Nothing is assigned, Copy and Equals later
                ' throw NullReferenceException when they call a method on this member.
                myPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' コピー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As Permanent.CCopySetting)
                myCopySetting = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン共通設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 09/08/13 スキャン改善　新規作成
        ''' </history>
        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As Permanent.CScan)
                ' Replacing the object here cuts off any reference a caller took earlier from the
                ' getter, so later changes through that old reference no longer reach this
                ' instance.
                myScan = value
            End Set
        End Property

        ''' <summary>
        ''' ファクス設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As Permanent.CPermanentFax)
                myFax = value
            End Set
        End Property

        ''' <summary>
        ''' Ifax設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As Permanent.CPermanentIfax)
                myIfax = value
            End Set
        End Property

        ''' <summary>
        ''' システム設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property

        ''' <summary>
        ''' パネル設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal value As Permanent.CPanel)
                myPanel = value
            End Set
        End Property

        ''' <summary>
        ''' 電源設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As Permanent.CPower)
                myPower = value
            End Set
        End Property

        ''' <summary>
        ''' 日付・時刻設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As Permanent.CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property

        ''' <summary>
        ''' アラート設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As Permanent.CAlert)
                myAlert = value
            End Set
        End Property

        ''' <summary>
        ''' ウィークリータイマー設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As Permanent.CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property

        ''' <summary>
        ''' 画質調整設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As Permanent.CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' 給紙/排紙(トレイ別)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As Permanent.CPaperFeedTray)
                ' PaperFeedTray and CommonPaperHandling are separate members of different types,
                ' so assigning one never touches the other.
                myPaperFeedTray = value
            End Set
        End Property

        ''' <summary>
        ''' 給紙/排紙(共通)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property

        ''' <summary>
        ''' 操作権限レベル設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As Permanent.COperationLevel)
                myOperationLevel = value
            End Set
        End Property

        ''' <summary>
        ''' 原稿スキャン範囲
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As Permanent.CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property

        ''' <summary>
        ''' セキュリティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal value As Permanent.CSecurity)
                mySecurity = value
            End Set
        End Property

        ''' <summary>
        ''' カウンタ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Counter() As Permanent.CCounter
            Get
                ' Counter is an ordinary settable member like the others; nothing in this class
                ' updates it on its own.
                Return myCounter
            End Get
            Set(ByVal value As Permanent.CCounter)
                myCounter = value
            End Set
        End Property

        ''' <summary>
        ''' 管理者
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As Permanent.CAdmin)
                myAdmin = value
            End Set
        End Property

        ''' <summary>
        ''' TSI設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As Permanent.CTsi)
                myTsi = value
            End Set
        End Property

        ''' <summary>
        ''' 稼働日設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 同じ情報を持つインスタンスを戻します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevicePermanentSetting
            ' The new instance's initializers build a full set of default members, and every one
            ' of them is then overwritten inside the With block.
            Dim info As New CDevicePermanentSetting

            ' Each line sets info's property from the same-named member of Me through that member
            ' type's own Copy, so how much of the object tree is duplicated depends on those Copy
            ' methods. The lines are independent of each other and their order does not matter.
            With info
                ' A member that was set to Nothing makes its line throw NullReferenceException,
                ' and the partly filled info is dropped along with the exception.
                .PrintSetting = Me.PrintSetting.Copy()        'プリント設定
                .CopySetting = Me.CopySetting.Copy()          'コピー設定
                .Scan = Me.Scan.Copy()                        'Scan情報(共通)
                .Fax = Me.Fax.Copy()                          'ファクス設定
                .Ifax = Me.Ifax.Copy()                        'Ifax設定
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy()     'システム設定
                .Panel = Me.Panel.Copy()                      'パネル設定
                .Power = Me.Power.Copy()                      '電源設定
                .DateTimeSetting = Me.DateTimeSetting.Copy()  '日付・時刻設定
                .Alert = Me.Alert.Copy()                      'アラート設定
                .WeeklyTimer = Me.WeeklyTimer.Copy()          'ウィークリータイマー設定
                .ImageAdjust = Me.ImageAdjust.Copy()          '画質調整
                .PaperFeedTray = Me.PaperFeedTray.Copy()      '給紙/排紙情報 (トレイ別)
                .CommonPaperHandling = Me.CommonPaperHandling.Copy()    '給紙/排紙情報 (共通)
                .OperationLevel = Me.OperationLevel.Copy()    '操作権限レベル設定
                .ScannerImageArea = Me.ScannerImageArea.Copy()  '原稿スキャン範囲
                .Security = Me.Security.Copy()                'セキュリティ
                .Counter = Me.Counter.Copy()                  'カウンタ
                .Admin = Me.Admin.Copy()                      '管理者
                .Tsi = Me.Tsi.Copy()                          'TSI設定
                ' Last of the twenty-one members; a member missing from this block would keep the
                ' default object from the new instance's initializer instead of this instance's
                ' value.
                .WorkingDaySetting = Me.WorkingDaySetting.Copy() '稼働日設定
            End With

            ' Always a different instance from Me, so replacing a property on the returned object
            ' does not change this one.
            Return info

        End Function

        ''' <summary>
        ''' 同値性のチェックを行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' Compares the members pairwise in declaration order and leaves at the first mismatch,
            ' so later members' Equals methods are not called. For example, if PrintSetting and
            ' CopySetting match but Scan differs, three comparisons run and eighteen are skipped.
            ' What counts as equal for each area is decided by that member type's own Equals.
            With Me
                ' objInfo is not checked for Nothing, so passing Nothing throws
                ' NullReferenceException here instead of returning False. The same happens if this
                ' instance's PrintSetting is Nothing.
                If Not .PrintSetting.Equals(objInfo.PrintSetting) Then  'プリント設定
                    Return False
                ElseIf Not .CopySetting.Equals(objInfo.CopySetting) Then 'コピー設定
                    Return False
                ElseIf Not .Scan.Equals(objInfo.Scan) Then  'スキャン設定
                    Return False
                ElseIf Not .Fax.Equals(objInfo.Fax) Then    'ファクス設定
                    Return False
                ElseIf Not .Ifax.Equals(objInfo.Ifax) Then  'Ifax設定
                    Return False
                ElseIf Not .SystemPermanentSetting.Equals(objInfo.SystemPermanentSetting) Then 'システム設定
                    Return False
                ElseIf Not .Panel.Equals(objInfo.Panel) Then 'パネル設定
                    Return False
                ElseIf Not .Power.Equals(objInfo.Power) Then '電源設定
                    Return False
                ElseIf Not .DateTimeSetting.Equals(objInfo.DateTimeSetting) Then '日付・時刻設定
                    Return False
                ElseIf Not .Alert.Equals(objInfo.Alert) Then    'アラート設定
                    Return False
                ElseIf Not .WeeklyTimer.Equals(objInfo.WeeklyTimer) Then    'ウィークリータイマー設定
                    Return False
                ElseIf Not .ImageAdjust.Equals(objInfo.ImageAdjust) Then    '画質調整
                    Return False
                ElseIf Not .PaperFeedTray.Equals(objInfo.PaperFeedTray) Then '給紙/排紙設定 (トレイ別)
                    Return False
                ElseIf Not .CommonPaperHandling.Equals(objInfo.CommonPaperHandling) Then '給紙/排紙設定 (共通)
                    ' Tray-specific and common paper handling are compared separately, so a
                    ' difference in either one alone makes the result False.
                    Return False
                ElseIf Not .OperationLevel.Equals(objInfo.OperationLevel) Then 'オペレーションレベル設定
                    Return False
                ElseIf Not .ScannerImageArea.Equals(objInfo.ScannerImageArea) Then  '原稿スキャン範囲
                    Return False
                ElseIf Not .Security.Equals(objInfo.Security) Then  'セキュリティ
                    Return False
                ElseIf Not .Counter.Equals(objInfo.Counter) Then    'カウンタ
                    Return False
                ElseIf Not .Admin.Equals(objInfo.Admin) Then    '管理者
                    Return False
                ElseIf Not .Tsi.Equals(objInfo.Tsi) Then    'TSI設定
                    Return False
                ElseIf Not .WorkingDaySetting.Equals(objInfo.WorkingDaySetting) Then    '稼働日設定
                    Return False
                End If
            End With
            ' Reached only after all twenty-one comparisons succeeded. This method takes a
            ' CDevicePermanentSetting, so a comparison made through an Object reference, such as
            ' Object.Equals(Object), does not reach it.
            Return True
        End Function

    End Class

End Namespace
