' Holds one address-book entry: its number, name, search key, frequent-use marker and
' communication setting as strings, nested send and fax configuration objects, and an edit-state
' flag. The constructor and SetDefault bring the fields to starting values, Copy duplicates the
' entry by taking the nested objects through their own Copy, and Equals compares the data fields
' but not the edit flag. The edit-state predicates classify the flag. WhatIsMySendMode and
' WhatIsMySendGroup turn strings held in the send configuration into enum values, and the Is...
' helpers test those values. Properties marked XmlIgnore are derived views that are left out of
' XML serialization.
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' [C_C_34]アドレス帳データオブジェクト定義
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.Address")> _
    Public Class CAbbr
        ''' <summary>
        ''' The address number is kept as text; DispAbbrNo turns it into a zero-padded display form
        ''' only when it is numeric.
        ''' </summary>
        Private myAbbrNo As String
        Private myName As String
        Private mySearchKey As String
        ''' <summary>
        ''' Stores a Boolean in its string form (CStr gives "True" or "False"); IsWellUse converts
        ''' in both directions.
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration

        ''' <summary>
        ''' Edit state of the entry; Copy carries it over, but Equals does not compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag

#Region " クラス定数宣言 "
        ''' <summary>
        ''' Display width of the address number; DispAbbrNo pads to the same width of 4 with a
        ''' literal rather than with this constant.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
#End Region

#Region " Propertyの定義 "
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property


#End Region

#Region " コンストラクタ "
        ''' <summary>
        ''' The strings start as empty text rather than Nothing because Equals calls Equals on each
        ''' of them and needs a non-Nothing instance.
        ''' </summary>
        Public Sub New()
            myAbbrNo = ""
            myName = ""
            mySearchKey = ""
            ' Starts as "False", so IsWellUse reads False on a new entry.
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            myEditFlag = EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' Strings are immutable, so assigning them is enough; the two nested configuration objects
        ''' go through their own Copy methods instead of being assigned.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim myAbbr As New CAbbr
            With myAbbr
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
            End With
            Return myAbbr
        End Function

        ''' <summary>
        ''' Returns False at the first differing field, in the order listed. The argument and the
        ''' string fields on both sides must be non-Nothing, because each comparison calls Equals on
        ''' them. EditFlag is not compared, so an entry and a copy whose flag is later changed still
        ''' compare equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            Dim Target As CAbbr
            Target = CType(objInfo, CAbbr)
            With Target
                If AbbrNo.Equals(.AbbrNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If SearchKey.Equals(.SearchKey) = False Then Return False
                If WellUse.Equals(.WellUse) = False Then Return False
                If EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
            End With
            Target = Nothing
            Return True
        End Function

        ''' <summary>
        ''' メンバー変数をデフォルトにする.
        ''' </summary>
        ''' <param name="_DoInit">_DoInit=True:初期化処理(アドレス番号クリア&編集状態フラグ初期化)実施</param>
        ''' <remarks>データをクリアせずセットされているデータの一部に対しデフォルト値を設定する場合は
        ''' _DoInit=Trueでコールする。</remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With True, the number and edit state are also reset. With False, they are kept and
            ' only the content fields return to defaults.
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            ' The default search key here is "Other", while the constructor uses "". A new entry
            ' therefore does not Equal one that has just had SetDefault applied.
            mySearchKey = "Other"
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            ' The nested objects are reset in place rather than replaced, so any other reference
            ' to them sees the reset.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
        End Sub

#End Region

#Region " 追加プロパティ "
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Example: "12" gives "0012"; "" or "abc" gives "". PadLeft never truncates, so
                ' "12345" is returned unchanged.
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' CBool accepts "True", "False" and numeric text; an empty or other non-Boolean
                ' string throws InvalidCastException.
                Return CBool(myWellUse)
            End Get
            Set(ByVal Value As Boolean)
                myWellUse = CStr(Value)
            End Set
        End Property
#End Region

#Region " 編集状態フラグの取得 "
        ''' <summary>
        ''' 存在するNWアドレスかどうか
        '''  
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as present. NotRegistered, Deleted and the
            ' two error states return False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 現在上位レイヤで編集されている状態かどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True for states that carry a pending change: Modified, Appended and Deleted.
            ' Unchanged Registered entries return False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集中エラーが発生しているかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在するアドレスかどうか(OnError状態も存在する)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Ver.1.2.0.0で追加</remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both predicates. The result is True for Modified, Appended, Registered,
            ' OnError and OnErrorDuplicate.
            Return (Me.IsEntry Or Me.IsError)
        End Function
#End Region

#Region "SendMode Check Method"
        ''' <summary>
        ''' 自BOXの場合True
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendModeTypeBox() As Boolean
            ' Counts the three box variants (Box, BoxBody and BoxFiery) as a box send mode.
            Select Case Me.WhatIsMySendMode
                Case DataObject.Device.Common.CEnumDefine.SendModeType.Box, DataObject.Device.Common.CEnumDefine.SendModeType.BoxBody, DataObject.Device.Common.CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' String型のメンバーからEnum型の値を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>呼び出し時にメンバーの値からEnumを返却する</remarks>
        Public Function WhatIsMySendMode() As DataObject.Device.Common.CEnumDefine.SendModeType
            ' Matches the send-mode string exactly against the listed names. A Nothing string
            ' compares equal to "" in VB and so yields NotRegistered. Any string that is not
            ' listed falls through the Select with no Return, and the function returns the enum's
            ' zero value.
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.Box
                    '>>20130620 GlobalNetAddress自動登録機能検討
                Case "Ifax"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr" ' ==> CAbbr
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.None
                Case "" '本来あってはならないケース
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case "BoxBody"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.BoxBody
                Case "BoxFiery"
                    Return DataObject.Device.Common.CEnumDefine.SendModeType.BoxFiery
                    '<<20130620 GlobalNetAddress自動登録機能検討
            End Select
        End Function

        ''' <summary>
        ''' String型のメンバーからEnum型の値を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>呼び出し時にメンバーの値からEnumを返却する</remarks>
        Public Function WhatIsMySendGroup() As DataObject.Device.Common.CEnumDefine.SendGroupType
            ' Only "Scan" and "Fax" are recognised; "", Nothing or any other text gives DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return DataObject.Device.Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return DataObject.Device.Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return DataObject.Device.Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' 送信グループがScanの場合True
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' Uses the same string mapping, so the result is False for DoNotCare as well as for
            ' Fax.
            If WhatIsMySendGroup() = DataObject.Device.Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 送信グループがFaxの場合True
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = DataObject.Device.Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function
#End Region

    End Class
End Namespace
