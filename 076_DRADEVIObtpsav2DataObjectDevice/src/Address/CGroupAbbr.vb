' Holds one group entry: a group number, name, send-group string, list of member address numbers
' and edit-state flag. The constructor and SetDefault set starting values, Copy duplicates the
' entry with its own copy of the number list, and Equals compares the data fields without the
' flag. The edit-state predicates classify the flag in the same way as for single address entries,
' and WhatIsMySendGroup maps the send-group text to an enum through the class constants.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' [C_C_35]グループ番号情報データオブジェクト定義
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.Address")>
    Public Class CGroupAbbr
        Private myGroupAbbrNo As String
        Private myName As String
        Private mySendGroup As String
        ''' <summary>
        ''' Member address numbers; Copy duplicates it and SetDefault replaces it with a new empty
        ''' list.
        ''' </summary>
        Private myAbbrNoList As CAbbrNoList
        Private myEditFlag As EEditFlag

#Region "Const Definition Area"
        ''' <summary>
        ''' WhatIsMySendGroup matches mySendGroup against these two constants exactly.
        ''' </summary>
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Display width of the group number; DispGroupAbbrNo pads with a literal 3 rather than
        ''' with this constant.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
#End Region

#Region " Propertyの定義 "
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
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
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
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
        ''' The strings start as "" because Equals calls Equals on each of them.
        ''' </summary>
        Public Sub New()
            myGroupAbbrNo = ""
            myName = ""
            mySendGroup = ""
            myAbbrNoList = New CAbbrNoList
            myEditFlag = EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' The number list goes through its own Copy instead of being shared with the source.
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim myAbbr As New CGroupAbbr
            With myAbbr
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy
            End With
            Return myAbbr
        End Function

        ''' <summary>
        ''' Stops at the first differing field. EditFlag is not compared, and the argument and all
        ''' compared fields must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            Dim Target As CGroupAbbr
            Target = CType(objInfo, CGroupAbbr)
            With Target
                If GroupAbbrNo.Equals(.GroupAbbrNo) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                If SendGroup.Equals(.SendGroup) = False Then Return False
                If AbbrNoList.Equals(.AbbrNoList) = False Then Return False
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
            ' With True, the number and edit state are also reset; with False, they are kept.
            If _DoInit Then
                myGroupAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            ' An empty send group makes WhatIsMySendGroup return DoNotCare.
            mySendGroup = ""
            ' Unlike the nested objects in CAbbr.SetDefault, the list is replaced rather than
            ' cleared, so a caller still holding the old list does not see it emptied.
            myAbbrNoList = New CAbbrNoList
        End Sub

#End Region

#Region " 追加プロパティ "
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Example: "7" gives "007", and non-numeric or empty text gives "". Longer values
                ' are not truncated.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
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
            ' Modified, Appended and Registered count as present; NotRegistered, Deleted and the
            ' error states do not.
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
            ' True for pending-change states: Modified, Appended and Deleted.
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
            ' True for Modified, Appended, Registered, OnError and OnErrorDuplicate; Or evaluates
            ' both sides.
            Return (Me.IsEntry Or Me.IsError)
        End Function

#End Region

#Region " 送信グループ判定 "
        ''' <summary>
        ''' String型のメンバーからEnum型の値を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>呼び出し時にメンバーの値からEnumを返却する</remarks>
        Public Function WhatIsMySendGroup() As DataObject.Device.Common.CEnumDefine.SendGroupType
            ' Any value other than the two constants, including "" and Nothing, gives DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return DataObject.Device.Common.CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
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
