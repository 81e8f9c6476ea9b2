' Defines XML-serializable user-authentication settings: Active Directory domains and their list,
' Active Directory timeout and ticket values, authenticated printing, per-user counters, custom
' pattern choice and LDAP search-server settings. Most values are kept as text with defaults from
' field initializers, and Boolean Is... properties marked XmlIgnore translate True/False to
' "On"/"Off" text so only the text is serialized. Each class pairs a Copy that fills a new
' instance, calling Copy on nested objects, with a typed Equals that compares those values and
' returns at the first difference. CAuthCounter also derives display counts from its total counter
' list.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
#Region "CActiveDirectoryDomainInfo"
    ''' <summary>Active Directory ドメイン情報</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

        ''' <summary>ドメイン番号</summary>
        Private myIndex As String = "1"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>Enable/Disable</summary>
        Private myEntry As String = "False"
        ''' <summary>
        ''' Entry is a Boolean held as text, defaulting to "False"; Equals uses String.Equals, which
        ''' is ordinal and case-sensitive, so "False" and "false" make two instances unequal.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>ドメイン名</summary>
        Private myActiveDirectoryDomain As String = ""
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

#Region "Consturctor & Method"
        ''' <summary>
        ''' デフォルトパラメータ
        ''' </summary>
        ''' <remarks>デフォルトパラメータ</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Only the three strings are assigned; strings are immutable, so later changes to
            ' either instance do not show in the other.
            Dim info As New CActiveDirectoryDomainInfo
            With info
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' Precondition for this and the other typed Equals methods here: objInfo and this
            ' instance's strings must not be Nothing, since members are read and Equals is called
            ' on them directly, which would throw NullReferenceException.
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not Entry.Equals(.Entry) Then Return False
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
#End Region

#Region "CActiveDirectoryDomainInfoList"
    ''' <summary>Active Directory ドメイン情報のリスト</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase

#Region "CollectionBaseによって実装されるメソッド"
        Default Public Property Item(ByVal Index As Integer) As CActiveDirectoryDomainInfo
            Get
                Return CType(Me.List(Index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal value As CActiveDirectoryDomainInfo)
                Me.List(Index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Insert(Index, value)
        End Sub

        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#End Region

#Region "Constructor & Methods"
        ''' <summary>
        ''' Adds each element's Copy in the same order, so the new list holds new
        ''' CActiveDirectoryDomainInfo instances rather than the source's elements.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            Dim oCopy As New CActiveDirectoryDomainInfoList
            For i As Integer = 0 To Count - 1
                oCopy.Add(Me(i).Copy)
            Next
            Return oCopy
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count, then compares position by position; the
        ''' argument is typed CActiveDirectoryDomainInfo, so overload resolution picks that class's
        ''' typed Equals rather than Object.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class
#End Region

#Region "CActiveDirectoryInfo"
    ''' <summary>Active Directory 情報</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo

        ''' <summary>ディフォルトドメイン</summary>
        Private myActiveDirectoryDomain As String = ""
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

        ''' <summary>タイムアウト時間</summary>
        Private myActiveDirectoryTimeout As String = "60"
        ''' <summary>
        ''' The timeout defaults to "60" as text; any string is accepted and is copied and compared
        ''' exactly as stored, with no numeric check.
        ''' </summary>
        Public Property ActiveDirectoryTimeout() As String
            Get
                Return myActiveDirectoryTimeout
            End Get
            Set(ByVal value As String)
                myActiveDirectoryTimeout = value
            End Set
        End Property

#Region "Constructor & Methods"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CActiveDirectoryInfo
            Dim info As New CActiveDirectoryInfo
            With info
                .ActiveDirectoryDomain = ActiveDirectoryDomain
                .ActiveDirectoryTimeout = ActiveDirectoryTimeout
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            ' Both values are compared as case-sensitive text, so "60" and "060" differ even
            ' though they denote the same number.
            With objInfo
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
                If Not ActiveDirectoryTimeout.Equals(.ActiveDirectoryTimeout) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
#End Region

#Region "CActiveDirectoryTicket"
    ''' <summary>Active Directory 情報</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryTicket")> _
    Public Class CActiveDirectoryTicket

        ''' <summary>タイムアウト時間</summary>
        Private myReusableTime As String = "60"
        ''' <summary>
        ''' Separate from CActiveDirectoryInfo's timeout although both default to "60"; Copy and
        ''' Equals here cover only this one value.
        ''' </summary>
        Public Property ReusableTime() As String
            Get
                Return myReusableTime
            End Get
            Set(ByVal value As String)
                myReusableTime = value
            End Set
        End Property

#Region "Constructor & Methods"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CActiveDirectoryTicket
            Dim info As New CActiveDirectoryTicket
            With info
                .ReusableTime = ReusableTime
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
            With objInfo
                If Not ReusableTime.Equals(.ReusableTime) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
#End Region

#Region "CAuthAndPrintSetting"
    ''' <summary>
    ''' 認証印刷のデータ保持のためのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AuthAndPrintSetting")> _
    Public Class CAuthAndPrintSetting

        ''' <summary>
        ''' These constants are the spellings used for the field defaults and written by
        ''' IsAuthAndPrintEnable; the string setters below accept any text.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        Public Const PUBLICUSERJOB_Print As String = "Print"
        Public Const PUBLICUSERJOB_Store As String = "Store"

        Public Const AUTHANDPRINTACTION_All As String = "All"
        Public Const AUTHANDPRINTACTION_Single As String = "Single"

        Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"
        Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"
        Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"

        ''' <summary>認証印刷機能</summary>
        Private myAuthAndPrintEnable As String = FUNC_COMMON_OFF
        Public Property AuthAndPrintEnable() As String
            Get
                Return myAuthAndPrintEnable
            End Get
            Set(ByVal value As String)
                myAuthAndPrintEnable = value
            End Set
        End Property

        ''' <summary>未登録ユーザジョブ</summary>
        Private myPublicUserJob As String = PUBLICUSERJOB_Print
        Public Property PublicUserJob() As String
            Get
                Return myPublicUserJob
            End Get
            Set(ByVal value As String)
                myPublicUserJob = value
            End Set
        End Property

        ''' <summary>動作</summary>
        Private myAuthDefaultAction As String = AUTHDEFAULTACTION_MainDisplay
        Public Property AuthDefaultAction() As String
            Get
                Return myAuthDefaultAction
            End Get
            Set(ByVal value As String)
                myAuthDefaultAction = value
            End Set
        End Property

#Region "Constructor & Methods"

        ''' <summary>
        ''' デフォルトパラメータ
        ''' </summary>
        ''' <remarks>デフォルトパラメータ</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CAuthAndPrintSetting
            Dim info As New CAuthAndPrintSetting
            With info
                .AuthAndPrintEnable = Me.AuthAndPrintEnable
                .PublicUserJob = Me.PublicUserJob
                .AuthDefaultAction = Me.AuthDefaultAction
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthAndPrintSetting) As Boolean
            ' Comparison here is case-sensitive, unlike IsAuthAndPrintEnable: "on" and "On" both
            ' read as enabled yet make Equals return False.
            With objInfo
                If Not AuthAndPrintEnable.Equals(.AuthAndPrintEnable) Then Return False
                If Not PublicUserJob.Equals(.PublicUserJob) Then Return False
                If Not AuthDefaultAction.Equals(.AuthDefaultAction) Then Return False
            End With
            Return True
        End Function

#End Region

        ''' <summary>認証印刷機能ON時true</summary>
        <XmlIgnore()> _
        Public Property IsAuthAndPrintEnable() As Boolean
            Get
                ' Nothing or "" reads as disabled; otherwise both sides are upper-cased, so "on",
                ' "ON" and "On" give True and any other text, such as "Off" or "Yes", gives False.
                If myAuthAndPrintEnable Is Nothing OrElse myAuthAndPrintEnable.Length = 0 Then Return False
                If myAuthAndPrintEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) _
                Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes the canonical "On" or "Off", so assigning through the Boolean
                ' replaces whatever casing was stored.
                If value Then
                    myAuthAndPrintEnable = FUNC_COMMON_ON
                Else
                    myAuthAndPrintEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

    End Class
#End Region

#Region "CAuthCounter"
    ''' <summary>ユーザカウンタのデータ保持のためのクラス</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AuthCounter")> _
    Public Class CAuthCounter

#Region "Account Counter"

        ''' <summary>番号</summary>
        Private myAuthNo As String = ""
        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                myAuthNo = value
            End Set
        End Property

        ''' <summary>ユーザー種別</summary>
        Private myUserType As String = "User"
        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
            End Set
        End Property

        ''' <summary>トータル - 全て</summary>
        Private myTotalCounterList As New CTypeCounterCollection
        ''' <summary>
        ''' The counter list setters replace the whole collection; Copy and Equals call members on
        ''' every list, so none of them may be set to Nothing.
        ''' </summary>
        Public Property TotalCounterList() As CTypeCounterCollection
            Get
                Return myTotalCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myTotalCounterList = value
            End Set
        End Property

        ''' <summary>コピー</summary>
        Private myCopyCounterList As New CTypeCounterCollection
        Public Property CopyCounterList() As CTypeCounterCollection
            Get
                Return myCopyCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myCopyCounterList = value
            End Set
        End Property

        ''' <summary>プリンタ機能</summary>
        Private myPrintCounterList As New CTypeCounterCollection
        Public Property PrintCounterList() As CTypeCounterCollection
            Get
                Return myPrintCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myPrintCounterList = value
            End Set
        End Property

        ''' <summary>SCAN/FAX機能</summary>
        Private myScanFaxCounterList As New CTypeCounterCollection
        Public Property ScanFaxCounterList() As CTypeCounterCollection
            Get
                Return myScanFaxCounterList
            End Get
            Set(ByVal value As CTypeCounterCollection)
                myScanFaxCounterList = value
            End Set
        End Property

        ''' <summary>用紙サイズ</summary>
        Private myTotalSizeCounterList As New CSizeCounterCollection
        Public Property TotalSizeCounterList() As CSizeCounterCollection
            Get
                Return myTotalSizeCounterList
            End Get
            Set(ByVal value As CSizeCounterCollection)
                myTotalSizeCounterList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ･メソッド"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CAuthCounter
            ' AuthNo and UserType are assigned directly, and each of the five counter lists is
            ' assigned the result of that collection's own Copy.
            Dim info As New CAuthCounter
            With info
                .AuthNo = AuthNo
                .UserType = UserType
                .TotalCounterList = Me.TotalCounterList.Copy
                .CopyCounterList = Me.CopyCounterList.Copy
                .PrintCounterList = Me.PrintCounterList.Copy
                .ScanFaxCounterList = Me.ScanFaxCounterList.Copy
                .TotalSizeCounterList = Me.TotalSizeCounterList.Copy
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthCounter) As Boolean
            ' AuthNo and UserType are compared as case-sensitive text, then each counter list
            ' through its own Equals, in the same order as Copy.
            With objInfo
                If Not AuthNo.Equals(.AuthNo) Then Return False
                If Not UserType.Equals(.UserType) Then Return False
                If Not Me.TotalCounterList.Equals(.TotalCounterList) Then Return False
                If Not Me.CopyCounterList.Equals(.CopyCounterList) Then Return False
                If Not Me.PrintCounterList.Equals(.PrintCounterList) Then Return False
                If Not Me.ScanFaxCounterList.Equals(.ScanFaxCounterList) Then Return False
                If Not Me.TotalSizeCounterList.Equals(.TotalSizeCounterList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定を行う
        ''' </summary>
        ''' <remarks>デフォルト値検証用</remarks>
        Public Sub SetDefault()
            ' Unlike the field initializer, which sets UserType to "User", this clears it to "",
            ' so a reset instance does not Equal a newly constructed one; every counter list
            ' becomes a new empty collection.
            myAuthNo = ""
            myUserType = ""
            myTotalCounterList = New CTypeCounterCollection
            myCopyCounterList = New CTypeCounterCollection
            myPrintCounterList = New CTypeCounterCollection
            myScanFaxCounterList = New CTypeCounterCollection
            myTotalSizeCounterList = New CSizeCounterCollection
        End Sub


#End Region

#Region "Public Method"
        ''' <summary>
        ''' Returns value of requested counter type and line.
        ''' </summary>
        ''' <param name="IsMonochrom"></param>
        ''' <value></value>
        ''' <returns>string value representing number of pages</returns>
        ''' <remarks>
        ''' ACCOUNT COUNTER COMPONENTS ON
        ''' @desc This function returns value of requested
        '''       counter type and line from object
        '''       AuthCounter
        ''' @in Boolean:IsMonochrom - type of counter: True for Monochrom, False for Total
        ''' @out string: counter value
        ''' </remarks>
        <XmlIgnore()> _
        Default Public ReadOnly Property TotalCounter(ByVal IsMonochrom As Boolean) As String
            Get
                ' The Boolean index picks the source: counter(True) reads the "Bw" entry of the
                ' total counter list and counter(False) the "Total" entry.
                If IsMonochrom Then
                    Dim rslt As ULong = 0
                    Dim BwValue As ULong = 0
                    ' A "Bw" value that does not parse as ULong, such as "" or "-1", yields "0"
                    ' instead of throwing.
                    If ULong.TryParse(myTotalCounterList.GetCounterValue("Bw"), BwValue) Then
                        ' Example: "Bw" = "1200" parses to 1200 and is returned as "1200"; text
                        ' with leading zeros such as "0012" comes back as "12".
                        rslt = BwValue
                    End If
                    Return CType(rslt, String)
                Else
                    ' Returned as stored, without the parsing applied to
                    ' B/W.
                    Return myTotalCounterList.GetCounterValue("Total")
                End If
            End Get
        End Property
#End Region

#Region "Display Counter"
#Region "定義 Color Counter"
        'COLOR MODE CONVERSION
        'Color Count is calculated
        'Under color requirement as Displayed and Printed counters
        'Color Printed and Displayed counter is the value of Full+Mono+Bi
        ''' <summary>
        ''' Returns value of requested color counter  
        ''' </summary>
        ''' <param name="sColorManage"></param>
        ''' <value></value>
        ''' <returns>string value representing number of pages</returns>
        ''' <remarks>
        ''' ACCOUNT COUNTER COMPONENTS ON
        ''' @desc This function returns value of requested
        '''       counter type and line from object
        '''       AuthCounter
        ''' 
        ''' @out String: counter value
        ''' </remarks>
        <XmlIgnore()> _
        Public ReadOnly Property ColorCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' In "Black" mode only FullColor counts as color; otherwise FullColor, MonoColor
                ' and BiColor are summed, e.g. 10 + 5 + 2 gives "17". Each value goes through
                ' CType to Long, which throws InvalidCastException for non-numeric text such as
                ' "", unlike the TryParse path in TotalCounter; sColorManage must not be Nothing.
                If sColorManage.ColorManage.Equals("Black") Then
                    Return CType(CType(myTotalCounterList.GetCounterValue("FullColor"), Long), String)
                End If

                Return CType(CType(myTotalCounterList.GetCounterValue("FullColor"), Long) _
                            + CType(myTotalCounterList.GetCounterValue("MonoColor"), Long) _
                            + CType(myTotalCounterList.GetCounterValue("BiColor"), Long), String)
            End Get
        End Property
#End Region 'Color Counter

#Region "BW Counter"
        ''' <summary>
        ''' Returns value of requested black and white counter
        ''' </summary>
        ''' <param name="sColorManage"></param>
        ''' <value></value>
        ''' <returns>string value representing number of pages</returns>
        ''' <remarks>
        ''' ACCOUNT COUNTER COMPONENTS ON
        ''' @desc This function returns value of requested
        '''       counter type and line from object
        '''       AuthCounter
        ''' 
        ''' @out String: counter value
        ''' </remarks>
        <XmlIgnore()> _
        Public ReadOnly Property BwCounter(ByVal sColorManage As CUserAndTrack) As String
            Get
                ' In "Black" mode MonoColor and BiColor move to the B/W side, e.g. Bw 100 +
                ' MonoColor 5 + BiColor 2 gives "107" while ColorCounter gives FullColor alone;
                ' with FullColor 10 the two counts total 117 in either mode. Otherwise the stored
                ' "Bw" text is returned without conversion.
                If sColorManage.ColorManage.Equals("Black") Then
                    Return CType(CType(myTotalCounterList.GetCounterValue("Bw"), Long) _
                                + CType(myTotalCounterList.GetCounterValue("MonoColor"), Long) _
                                + CType(myTotalCounterList.GetCounterValue("BiColor"), Long), String)
                End If

                Return myTotalCounterList.GetCounterValue("Bw")
            End Get
        End Property
#End Region 'BW Counter

#End Region 'Display Counter
    End Class
#End Region

#Region "CAuthCustomPattern"
    ''' <summary>
    ''' No XmlType attribute is applied, so XmlSerializer uses the class name itself as the type
    ''' name, unlike the classes above.
    ''' </summary>
    Public Class CAuthCustomPattern

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const CustomPattern_Full As String = "Full"
        Public Const CustomPattern_Standard As String = "Standard"
        Public Const CustomPattern_Basic As String = "Basic"
        Public Const CustomPattern_Custom1 As String = "Custom1"
        Public Const CustomPattern_Custom2 As String = "Custom2"
        Public Const CustomPattern_Custom3 As String = "Custom3"

        ''' <summary>ユーザー懇話情報機能</summary>
        Private myEnable As String = COMMON_OFF
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>ユーザー懇話情報機能 - カスタムパターン設定</summary>
        Private myCustomPattern As String = CustomPattern_Basic
        ''' <summary>
        ''' Any text is accepted; the CustomPattern_ constants list the spellings this class
        ''' defines, with Basic as the default.
        ''' </summary>
        Public Property CustomPattern() As String
            Get
                Return myCustomPattern
            End Get
            Set(ByVal value As String)
                myCustomPattern = value
            End Set
        End Property

#Region "Constructor & Methods"

        ''' <summary>
        ''' デフォルトパラメータ
        ''' </summary>
        ''' <remarks>デフォルトパラメータ</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CAuthCustomPattern
            Dim info As New CAuthCustomPattern
            With info
                .Enable = Me.Enable
                .CustomPattern = Me.CustomPattern
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthCustomPattern) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not CustomPattern.Equals(.CustomPattern) Then Return False
            End With
            Return True
        End Function

#End Region

        ''' <summary>ユーザー情報 機能ON時True</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter writes COMMON_OFF into the field when it is Nothing or "", so reading
                ' it can change what Enable, Copy and Equals later see; the match is
                ' case-sensitive, so "on" gives False, unlike IsAuthAndPrintEnable.
                If String.IsNullOrEmpty(myEnable) Then myEnable = COMMON_OFF
                If myEnable.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
#End Region

#Region "CAuthDataSearchServerSetting"
    ''' <summary>
    ''' Also has no XmlType attribute; the port defaults 389 and 636 below are the standard LDAP and
    ''' LDAP-over-SSL ports.
    ''' </summary>
    Public Class CAuthDataSearchServerSetting

#Region "Const"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"

        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

#End Region

        ''' <summary>タイム・アウト設定</summary>
        Private myTimeOut As String = "60"
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>LDAPサーバの住所やホスト名を設定する</summary>
        Private myServerAddress As String = "0.0.0.0"
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>LDAPユーザーのディレクトリ構造の階層を設定する</summary>
        Private mySearchBase As String = ""
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property

        ''' <summary>検索キーとして使用するLDAP属性を設定する</summary>
        Private mySearchAttribute As String = "uid"
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property

        ''' <summary>ユーザーログイン名としてのキーを設定する</summary>
        Private myGetUserName As String = GetUserName_CardId
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property

        ''' <summary>ユーザーログイン名として使用するLDAP属性を設定する</summary>
        Private myUserNameAttribute As String = "uid"
        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property

        ''' <summary>SSL設定</summary>
        Private mySslOn As String = COMMON_OFF
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property

        ''' <summary>証明書検証設定</summary>
        Private myVerificationStrength As New AdminSetting.Network.Parameter.CVerificationStrength
        ''' <summary>
        ''' Nested settings object; Copy calls its Copy and Equals its Equals, so it must not be set
        ''' to Nothing.
        ''' </summary>
        Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        Private myPortNo As String = "389"
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>SSL接続用ポート番号</summary>
        Private mySslPortNo As String = "636"
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>認証方式</summary>
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property

        ''' <summary>ログオンユーザー</summary>
        Private myLdapUser As New CLdapUser
        ''' <summary>
        ''' Same rule as VerificationStrength: Copy calls LdapUser.Copy and Equals calls
        ''' LdapUser.Equals, so Nothing here makes both throw.
        ''' </summary>
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                myLdapUser = value
            End Set
        End Property

        ''' <summary>参照モード設定</summary>
        Private myReferral As String = COMMON_ON
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property

        ''' <summary>同期LDAPサーバーによるLDAP認証</summary>
        Private mySynchronizedServer As String = "0"
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property

#Region "Constructor & Methods"

        ''' <summary>
        ''' デフォルトパラメータ
        ''' </summary>
        ''' <remarks>デフォルトパラメータ</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CAuthDataSearchServerSetting
            ' The strings are assigned directly, while VerificationStrength and LdapUser are
            ' assigned the result of their own Copy.
            Dim info As New CAuthDataSearchServerSetting
            With info
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy
                .SynchronizedServer = Me.SynchronizedServer
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            With objInfo
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not SearchBase.Equals(.SearchBase) Then Return False
                If Not SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not GetUserName.Equals(.GetUserName) Then Return False
                If Not UserNameAttribute.Equals(.UserNameAttribute) Then Return False
                If Not SslOn.Equals(.SslOn) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                ' SslPortNo counts only while SSL is on; SslOn was already found equal above, so
                ' this instance's state stands for both. With SSL off, settings differing only in
                ' SslPortNo, such as "636" and "10636", compare equal.
                If Me.IsSslOn AndAlso Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Referral.Equals(.Referral) Then Return False
                If Not LdapUser.Equals(.LdapUser) Then Return False
                If Not SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With
            Return True
        End Function

#End Region

        ''' <summary>SSL設定 ONの場合、true</summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' An empty or Nothing SslOn is rewritten to COMMON_OFF on read, so calling this
                ' getter, including from Equals, can change the stored text; the match with
                ' COMMON_ON is case-sensitive.
                If String.IsNullOrEmpty(mySslOn) Then mySslOn = COMMON_OFF
                If mySslOn.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>参照モード設定 ONの場合、true</summary>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' The empty fallback is COMMON_OFF even though the field default is COMMON_ON, so
                ' a Referral cleared to "" reads as off and is stored as "Off" after the first
                ' read.
                If String.IsNullOrEmpty(myReferral) Then myReferral = COMMON_OFF
                If myReferral.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

    End Class
#End Region
End Namespace
