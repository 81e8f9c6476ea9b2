' Keeps the device's operation-lock settings as text; the String properties expose that text and
' are the members XML serialization writes. The Is... Boolean properties carry XmlIgnore and read
' and write the same fields as True or False. Each _Permission property is the inverse view of the
' same field. Reading most Boolean views stores "False" into an empty field, so even a getter
' changes state, and Equals compares through these views and so normalizes both objects. EditFlag
' is not serialized; it drives IsError and IsEdited, Copy carries it over and Equals ignores it.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine


Namespace AdminSetting.Permanent
Public Class COperationLevel

#Region "プロパティ"

    ''' <summary>
    ''' Starts as Registered, so a new object reports neither IsError nor IsEdited until the flag is
    ''' changed.
    ''' </summary>
    Private myEditFlag As EEditFlag = EEditFlag.Registered
    Private myProtectCopyProgramList As New CProtectCopyProgramCollection()
    ''' <summary>
    ''' Lock fields start empty; most Is... getters read empty or Nothing as False and write the
    ''' text "False" back into the field.
    ''' </summary>
    Private myMagnificationLock As String = ""
    Private myOverlayLock As String = ""
    Private myAddressLock As String = ""
    Private myDeleteJobLock As String = ""
    Private myPriorityJobChangeLock As String = ""
    Private myDirectEditAddressLock As String = ""
    Private myFromAddressLock As String = ""
    Private myFromAddressLock2 As String = ""
    Private myAuthDataRegisterLock As String = ""

    ''' <summary>
    ''' Used only by IsAuthDataRegisterLock, which stores On/Off text instead of True/False text.
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"

    ''' <summary>
    ''' Words the address lock field can hold besides Boolean text. The Boolean setters of
    ''' IsAddressLock and IsAddressLock_Permission write only True/False text, so setting through
    ''' them replaces any of these words.
    ''' </summary>
    Public Const AddressLock_Allow As String = "Allow"
    Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
    Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

    Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
        Get
            Return myProtectCopyProgramList
        End Get
        Set(ByVal value As CProtectCopyProgramCollection)
            myProtectCopyProgramList = value
        End Set
    End Property

    Public Property MagnificationLock() As String
        Get
            Return myMagnificationLock
        End Get
        Set(ByVal value As String)
            myMagnificationLock = value
        End Set
    End Property

    Public Property OverlayLock() As String
        Get
            Return myOverlayLock
        End Get
        Set(ByVal value As String)
            myOverlayLock = value
        End Set
    End Property

    ''' <summary>
    ''' Raw text with no checking in the setter; it may hold Boolean text or one of the AddressLock_
    ''' words.
    ''' </summary>
    Public Property AddressLock() As String
        Get
            Return myAddressLock
        End Get
        Set(ByVal value As String)
            myAddressLock = value
        End Set
    End Property

    Public Property DeleteJobLock() As String
        Get
            Return myDeleteJobLock
        End Get
        Set(ByVal value As String)
            myDeleteJobLock = value
        End Set
    End Property

    Public Property PriorityJobChangeLock() As String
        Get
            Return myPriorityJobChangeLock
        End Get
        Set(ByVal value As String)
            myPriorityJobChangeLock = value
        End Set
    End Property

    Public Property DirectEditAddressLock() As String
        Get
            Return myDirectEditAddressLock
        End Get
        Set(ByVal value As String)
            myDirectEditAddressLock = value
        End Set
    End Property

    Public Property FromAddressLock() As String
        Get
            Return myFromAddressLock
        End Get
        Set(ByVal value As String)
            myFromAddressLock = value
        End Set
    End Property

    Public Property FromAddressLock2() As String
        Get
            Return myFromAddressLock2
        End Get
        Set(ByVal value As String)
            myFromAddressLock2 = value
        End Set
    End Property

    Public Property AuthDataRegisterLock() As String
        Get
            Return myAuthDataRegisterLock
        End Get
        Set(ByVal value As String)
            myAuthDataRegisterLock = value
        End Set
    End Property

#End Region

#Region "Copy"
    ''' <summary>
    ''' Strings are immutable, so assigning them directly is enough; only the program list needs its
    ''' own Copy. EditFlag is copied as well, so a clone of a Modified object still reports
    ''' IsEdited.
    ''' </summary>
    Public Function Copy() As COperationLevel
        Dim objCpy As New COperationLevel()
        With objCpy
            .EditFlag = EditFlag

            .ProtectCopyProgramList = ProtectCopyProgramList.Copy()
            .MagnificationLock = MagnificationLock
            .OverlayLock = OverlayLock

            .AddressLock = AddressLock
            .DeleteJobLock = DeleteJobLock
            .PriorityJobChangeLock = PriorityJobChangeLock
            .DirectEditAddressLock = DirectEditAddressLock
            .FromAddressLock = FromAddressLock
            .FromAddressLock2 = FromAddressLock2
            .AuthDataRegisterLock = AuthDataRegisterLock
        End With
        Return objCpy
    End Function
#End Region

    ''' <summary>
    ''' Most locks are compared through their Boolean views, so an empty field equals "False", and
    ''' "Allow" equals "False" for the address lock. DirectEditAddressLock and FromAddressLock2 are
    ''' compared as exact, case-sensitive text, and EditFlag is not compared. Reading the views
    ''' writes "False" into empty fields of both objects.
    ''' </summary>
    Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
        With objInfo

            ' Returns at the first difference, so the later getters, and the write-backs they do,
            ' may not run.
            If Not ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then
                Return False
            End If
            If Not IsMagnificationLock.Equals(.IsMagnificationLock) Then
                Return False
            End If
            If Not IsOverlayLock.Equals(.IsOverlayLock) Then
                Return False
            End If
            If Not IsAddressLock.Equals(.IsAddressLock) Then
                Return False
            End If
            If Not IsDeleteJobLock.Equals(.IsDeleteJobLock) Then
                Return False
            End If
            If Not IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then
                Return False
            End If
            If Not DirectEditAddressLock.Equals(.DirectEditAddressLock) Then
                Return False
            End If
            If Not IsFromAddressLock.Equals(.IsFromAddressLock) Then
                Return False
            End If
            If Not FromAddressLock2.Equals(.FromAddressLock2) Then
                Return False
            End If
            If Not IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then
                Return False
            End If
        End With

        Return True
    End Function

#Region "getter/setter"

    ''' <summary>
    ''' ジョブ優先順位変更機能使用不可設定
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' True:使用不可
    ''' False:使用可能
    ''' </returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsPriorityJobChangeLock() As Boolean
        Get
            ' CBool(False) becomes the text "False" when stored in the String field, so an unset
            ' lock becomes an explicit unlock.
            If myPriorityJobChangeLock Is Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                myPriorityJobChangeLock = CBool(False)
            End If
            ' CBool accepts "True" or "False" in any letter case, or numeric text where nonzero
            ' means True, so "1" gives True; any other text raises InvalidCastException.
            Return CBool(myPriorityJobChangeLock)
        End Get
        Set(ByVal value As Boolean)
            ' The Boolean is stored as the text "True" or "False", the form the getter parses
            ' back.
            myPriorityJobChangeLock = value
        End Set
    End Property

    ''' <summary>
    ''' Inverse view of the same field: True means the function may be used. Setting True stores
    ''' "False", and reading "True" returns False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsPriorityJobChangeLock_Permission() As Boolean
        Get
            If myPriorityJobChangeLock Is Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                myPriorityJobChangeLock = CBool(False)
            End If
            Return Not CBool(myPriorityJobChangeLock)
        End Get
        Set(ByVal value As Boolean)
            myPriorityJobChangeLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' ジョブ削除機能使用不可設定
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' True:使用不可
    ''' False:使用可能
    ''' </returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsDeleteJobLock() As Boolean
        Get
            ' Same rules as IsPriorityJobChangeLock: an empty field becomes "False" and the text
            ' is then parsed with CBool.
            If myDeleteJobLock Is Nothing OrElse myDeleteJobLock.Length = 0 Then
                myDeleteJobLock = CBool(False)
            End If
            Return CBool(myDeleteJobLock)
        End Get
        Set(ByVal value As Boolean)
            myDeleteJobLock = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsDeleteJobLock_Permission() As Boolean
        Get
            If myDeleteJobLock Is Nothing OrElse myDeleteJobLock.Length = 0 Then
                myDeleteJobLock = CBool(False)
            End If
            Return Not CBool(myDeleteJobLock)
        End Get
        Set(ByVal value As Boolean)
            myDeleteJobLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' アドレス登録変更機能使用不可設定
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' True:使用不可
    ''' False:使用可能
    ''' </returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAddressLock() As Boolean
        Get
            ' Same rules as IsPriorityJobChangeLock. The AddressLock_ constants are also read here:
            ' Allow reads as False, FixedAdmin and PriorityUser as True.
            If myAddressLock Is Nothing OrElse myAddressLock.Length = 0 Then
                myAddressLock = CBool(False)
            End If
            ' The words are tested before CBool runs, because CBool cannot parse them; for example
            ' "PriorityUserAddr" returns True here without reaching CBool.
            If myAddressLock = AddressLock_Allow Then
                Return False
            ElseIf myAddressLock = AddressLock_FixedAdmin OrElse myAddressLock = AddressLock_PriorityUser Then
                Return True
            End If
            ' Only text that is not one of the AddressLock_ words gets here; for example "True"
            ' returns True.
            Return CBool(myAddressLock)
        End Get
        Set(ByVal value As Boolean)
            myAddressLock = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAddressLock_Permission() As Boolean
        Get
            If myAddressLock Is Nothing OrElse myAddressLock.Length = 0 Then
                myAddressLock = CBool(False)
            End If
            Return Not CBool(myAddressLock)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the negation, so setting True writes "False" and any AddressLock_ word held
            ' before is replaced.
            myAddressLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' 変倍率操作使用不可設定
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' True:使用不可
    ''' False:使用可能
    ''' </returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsMagnificationLock() As Boolean
        Get
            ' Same empty-to-"False" rule and CBool parsing as the other lock getters.
            If myMagnificationLock Is Nothing OrElse myMagnificationLock.Length = 0 Then
                myMagnificationLock = CBool(False)
            End If
            Return CBool(myMagnificationLock)
        End Get
        Set(ByVal value As Boolean)
            myMagnificationLock = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsMagnificationLock_Permission() As Boolean
        Get
            If myMagnificationLock Is Nothing OrElse myMagnificationLock.Length = 0 Then
                myMagnificationLock = CBool(False)
            End If
            Return Not CBool(myMagnificationLock)
        End Get
        Set(ByVal value As Boolean)
            myMagnificationLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' 差出人変更機能使用不可設定
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' True:使用不可
    ''' False:使用可能
    ''' </returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsFromAddressLock() As Boolean
        Get
            ' Same rule here: an empty field becomes "False" before parsing, so Equals sees "" and
            ' "False" as the same setting.
            If myFromAddressLock Is Nothing OrElse myFromAddressLock.Length = 0 Then
                myFromAddressLock = CBool(False)
            End If
            Return CBool(myFromAddressLock)
        End Get
        Set(ByVal value As Boolean)
            myFromAddressLock = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsFromAddressLock_Permission() As Boolean
        Get
            If myFromAddressLock Is Nothing OrElse myFromAddressLock.Length = 0 Then
                myFromAddressLock = CBool(False)
            End If
            Return Not CBool(myFromAddressLock)
        End Get
        Set(ByVal value As Boolean)
            myFromAddressLock = Not value
        End Set
    End Property
    ''' <summary>
    ''' 鮮明度変更不可
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' True:使用不可
    ''' False:使用可能
    ''' </returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsOverlayLock() As Boolean
        Get
            ' Same rule again; the _Permission getter below reads this field and returns the
            ' negation.
            If myOverlayLock Is Nothing OrElse myOverlayLock.Length = 0 Then
                myOverlayLock = CBool(False)
            End If
            Return CBool(myOverlayLock)
        End Get
        Set(ByVal value As Boolean)
            myOverlayLock = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsOverlayLock_Permission() As Boolean
        Get
            If myOverlayLock Is Nothing OrElse myOverlayLock.Length = 0 Then
                myOverlayLock = CBool(False)
            End If
            Return Not CBool(myOverlayLock)
        End Get
        Set(ByVal value As Boolean)
            myOverlayLock = Not value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' 編集フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EditFlag() As EEditFlag
        Get
            ' XmlIgnore keeps this out of XML serialization, so an object rebuilt that way starts
            ' at Registered again.
            Return myEditFlag
        End Get
        Set(ByVal value As EEditFlag)
            myEditFlag = value
        End Set
    End Property

    ''' <summary>
    ''' エラー状態か判定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        ' OnErrorDuplicate counts as an error as well; every other flag, including Modified, gives
        ' False.
        Select Case myEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されている場合True
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Only Modified counts as edited; Registered and the error flags all give False.
        Dim retValue As Boolean
        Select myEditFlag
            Case EEditFlag.Modified
                retValue = True
            Case Else
                retValue = False
        End Select
        Return retValue
    End Function

    ''' <summary>
    ''' 全データユーザー認証登録禁止設定
    ''' </summary>
    ''' <value></value>
    ''' <returns>
    ''' True：Ｏｎ
    ''' False：Ｏｆｆ
    ''' </returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAuthDataRegisterLock() As Boolean
        Get
            ' Unlike the other locks, an empty field reads as False without being rewritten. Only
            ' the exact text "On" reads as True; "on", "True" or "Off" all give False.
            If myAuthDataRegisterLock Is Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                Return False
            End If
            Return myAuthDataRegisterLock.Equals(COMMON_ON)
        End Get
        Set(ByVal value As Boolean)
            ' Writes On/Off text, not True/False text, to match the exact "On" test in the getter.
            If value Then
                myAuthDataRegisterLock = COMMON_ON
            Else
                myAuthDataRegisterLock = COMMON_OFF
            End If
        End Set
    End Property


End Class
End Namespace
