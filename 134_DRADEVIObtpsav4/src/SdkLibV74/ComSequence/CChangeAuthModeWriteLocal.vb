' Switches a device's authentication to the local form by editing the CDevice data objects and
' returning a rebuilt copy. Execute picks WriteDeviceInfo or WriteDeviceInfoVLAN by the VLAN flag
' given to the constructor, and snapshots the DeviceDataB02 pair before the write changes it. The
' write methods copy the edited Authentication from DeviceData and DeviceDataVLAN into the B02
' pair and convert track entries when the track mode flips. They then delete private boxes or make
' them public according to BoxDeleteOption, and clear the user collections. Callers set
' BoxDeleteOption before Execute and read Device and ExecuteResult after TakEnd.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.CSdkSequence

Namespace SdkLibV74.ComSequence

    ''' <summary>
    ''' Sequence whose write methods edit the target passed to the constructor in place, while
    ''' Device returns a separate copy that Execute assembles from a pre-write snapshot and the
    ''' written parts.
    ''' </summary>
    Public Class CChangeAuthModeWriteLocal
        Inherits DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.CSdkSequence
        Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable

        ''' <summary>
        '''     プログレスバーの状態を通知するイベント
        ''' </summary>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Result returned by Device: a copy of the target taken before writing, then patched with
        ''' the written Authentication and DeviceBox when the write succeeds.
        ''' </summary>
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
        Private m_CryptoKey As String

        ''' <summary>
        ''' Rewrites every track entry in DeviceData when the simple track mode flips between
        ''' Password and Account, with the old mode read from DeviceDataB02 and the new one from
        ''' DeviceData. Moving to Password copies TrackPassword into TrackName and empties
        ''' TrackInfo; moving to Account copies TrackName into both TrackPassword and TrackInfo, so
        ''' a track named "sales" ends with password and info "sales". Any other pair of modes,
        ''' including no change, leaves the collection untouched.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice)
            Dim flg As Boolean = False
            Dim orgMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim afterMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            ' Only the two cross-over transitions set the flag; a pair that is equal or involves
            ' any other mode keeps it False.
            If ((orgMode = CAuthSetting.ETrackModeSimple.Password) AndAlso (afterMode = CAuthSetting.ETrackModeSimple.Account)) Then
                flg = True
            End If
            If ((orgMode = CAuthSetting.ETrackModeSimple.Account) AndAlso (afterMode = CAuthSetting.ETrackModeSimple.Password)) Then
                flg = True
            End If

            If flg = True Then
                Dim TrackCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection =
                    device.DeviceData.Authentication.TrackCollection
                ' An empty collection gives the range 0 To -1, so the loop body never runs.
                For i As Integer = 0 To TrackCollection.Count - 1
                    If afterMode = CAuthSetting.ETrackModeSimple.Password Then
                        TrackCollection.Item(i).TrackSetting.TrackName = TrackCollection.Item(i).TrackSetting.TrackPassword
                        TrackCollection.Item(i).TrackSetting.TrackInfo = ""
                    Else
                        TrackCollection.Item(i).TrackSetting.TrackPassword = TrackCollection.Item(i).TrackSetting.TrackName
                        TrackCollection.Item(i).TrackSetting.TrackInfo = TrackCollection.Item(i).TrackSetting.TrackName
                    End If
                Next
            End If

        End Sub


        ''' <summary>
        '''     コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">操作対象の装置情報のCDeviceクラスインスタンス</param>
        ''' <param name="_LogFolder">ログファイルのフォルダ</param>
        ''' <param name="_DataFolder">データファイルのフォルダ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice,
                       ByVal _LogFolder As String,
                       ByVal _DataFolder As String,
                       ByVal _CryptoKey As String,
                       ByVal _bIsVLAN_Detail As Boolean)
            ' The base sequence receives the two folders; the device and the VLAN flag are kept
            ' for Execute, which uses the flag to choose the write path.
            MyBase.New(_LogFolder,
                       _DataFolder)
            m_CryptoKey = _CryptoKey
            ' The device is kept by reference, so the write methods change the caller's own
            ' CDevice as well as producing the result copy.
            m_targetDevice = _TargetDevice
            m_IsVLAN_Detail = _bIsVLAN_Detail
        End Sub

        ''' <summary>
        ''' Outcome exposed through ExecuteResult; set False when the target is Nothing or a write
        ''' method returns False.
        ''' </summary>
        Private m_ExecuteResult As Boolean

#Region " 【Publicメソッド】 "

        ''' <summary>
        '''     認証方式からローカルに変更を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.Execute
            '初期処理
            System.Windows.Forms.Application.DoEvents()

            '開始通知
            RaiseEvent NextProgress(10)

            ' With no target, Execute records failure and returns before TakEnd is raised, so no
            ' end event follows in this case.
            If m_targetDevice Is Nothing = True Then
                m_ExecuteResult = False
                'エラー
                Exit Sub
            End If

            ' The flag chooses which write method runs and which snapshot is kept; both branches
            ' then build the result the same way, with the VLAN and non-VLAN roles swapped.
            If m_IsVLAN_Detail = True Then
                ' The result copy is taken before writing, so after a failed write Device returns
                ' the target as it was before Execute.
                m_ResultDevice = m_targetDevice.Copy()
                ' This snapshot is taken before WriteDeviceInfoVLAN overwrites
                ' DeviceDataB02VLAN.Authentication, so it holds the pre-write state.
                m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy()
                m_ExecuteResult = WriteDeviceInfoVLAN()
                If m_ExecuteResult = True Then
                    ' The pre-write snapshot goes to B01VLAN; DeviceDataVLAN then restarts from
                    ' the same snapshot, and only its Authentication is replaced with the written
                    ' one.
                    m_ResultDevice.DeviceDataB01VLAN = m_BeforeDeviceDataVLAN.Copy()
                    ' Runs on the target after the write and before Authentication is read back
                    ' from it, so any change it makes to the target's B02 Authentication is
                    ' carried into the copies below.
                    SetAuthCapabilityNW1NW2(m_targetDevice)
                    m_ResultDevice.DeviceDataVLAN = m_BeforeDeviceDataVLAN.Copy()
                    m_ResultDevice.DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy()
                    m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    ' DeviceBox is assigned directly, not through Copy(), and carries the boxes
                    ' that the write deleted or made public.
                    m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
                    ' The B02 pair is rebuilt last from the finished data so that it matches the
                    ' result's DeviceData and DeviceDataVLAN.
                    m_ResultDevice.DeviceDataB02VLAN = m_ResultDevice.DeviceDataVLAN.Copy()
                    m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
                End If
            Else


                '操作する装置をCDeviceインスタンスと関連付け
                m_ResultDevice = m_targetDevice.Copy()

                '操作前の情報を複製しておく
                m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()

                '情報をライト
                m_ExecuteResult = WriteDeviceInfo()

                ' Same assembly as the VLAN branch: B01 gets the pre-write snapshot, and
                ' DeviceData is rebuilt from it with the written Authentication and DeviceBox.
                ' Both B02 sets are then copied from the finished data.
                If m_ExecuteResult = True Then
                    m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                    SetAuthCapabilityNW1NW2(m_targetDevice)
                    m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                    m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    m_ResultDevice.DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy()
                    m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
                    m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
                    m_ResultDevice.DeviceDataB02VLAN = m_ResultDevice.DeviceDataVLAN.Copy()

                End If
            End If

            '終了通知
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        '''     認証方式からローカルに変更を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            '初期処理
            '最終エラーを無しに設定
            LastError = ESDKLIBERROR.NO_ERROR

            '進行中を通知
            RaiseEvent NextProgress(100)

            '処理開始
            Try
                ' Track conversion runs only when track management is on in both the current B02
                ' setting and the edited DeviceData setting. It has to precede the copy below,
                ' because after that copy B02 and DeviceData carry the same mode and no flip is
                ' seen.
                If (isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) AndAlso
                    (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    convertTrackData(m_targetDevice)
                End If

                'Configをコピー
                m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()
                ' Both Authentication copies are made before the mode is read, so the Select below
                ' acts on the new mode that came from DeviceData.
                m_targetDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataVLAN.Authentication.Copy()

                '認証形式からボックスを削除または、リセット
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    'ユーザー認証・ユーザー認証（Active Directory設定）
                    Case CAuthSetting.EAuthModeSimple.UserAuth,
                         CAuthSetting.EAuthModeSimple.MiddleServer
                        Dim i As Integer
                        ' Walks backwards so that RemoveAt never shifts an item not yet visited:
                        ' with three boxes, removing index 2 and then 1 still leaves index 0
                        ' valid. An empty list skips the loop.
                        For i = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            '個人ボックス
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" AndAlso
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "User" Then
                                ' E_Delete removes the box; any other option, including the
                                ' default E_Public, keeps it but turns it Public and clears its
                                ' creator name.
                                If (myBoxDeleteOption = EUserBoxDeleteOption.E_Delete) Then
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    ' Private >> Public
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    ' .UserName=''
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).CreateInf.UserName = ""
                                End If
                            End If
                        Next

                        'トラック・クリック認証
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        Dim i As Integer
                        ' In track account mode, private Group boxes are handled instead of User
                        ' boxes, and a kept box has its TrackID cleared instead of its creator
                        ' name.
                        For i = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" AndAlso
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "Group" Then
                                If (myBoxDeleteOption = EUserBoxDeleteOption.E_Delete) Then
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    ' Private >> Public
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    ' .TrackID=''
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).TrackID = ""
                                End If
                            End If
                        Next
                        ' The B02 track entries are cleared only in this mode; under UserAuth and
                        ' MiddleServer they stay as copied from DeviceData.
                        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

                        '認証しない
                    Case CAuthSetting.EAuthModeSimple.None

                End Select

                'ユーザー情報を削除
                m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                ' The users in both B02 sets are cleared whatever the mode, including None.
                m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()


                ' True once all edits are made; they live on m_targetDevice, and Execute reads
                ' them back from there.
                Return True

            Catch ex As Exception
            Finally
            End Try

            ' Reached only after a caught exception: LastError keeps the NO_ERROR set at the
            ' start, and any edits made before the exception stay on the target.
            Return False
        End Function

        ''' <summary>
        '''     認証方式からローカルに変更を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfoVLAN() As Boolean
            '初期処理
            '最終エラーを無しに設定
            LastError = ESDKLIBERROR.NO_ERROR

            '進行中を通知
            RaiseEvent NextProgress(100)

            '処理開始
            Try
                '一時的な対応(VLAN)
                m_targetDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataVLAN.Authentication.Copy()
                ' Unlike WriteDeviceInfo, no track conversion runs, and the mode is read from the
                ' VLAN Authentication, while the box edits still go to the non-VLAN
                ' DeviceDataB02.DeviceBox.
                m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy()
                '認証形式からボックスを削除または、リセット
                Select Case m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode
                    'ユーザー認証・ユーザー認証（Active Directory設定）
                    Case CAuthSetting.EAuthModeSimple.UserAuth,
                         CAuthSetting.EAuthModeSimple.MiddleServer
                        ' Same backward walk and rule as in WriteDeviceInfo: private User boxes
                        ' are removed under E_Delete, and otherwise made Public with an empty
                        ' creator name.
                        For i As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            '個人ボックス
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" AndAlso
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "User" Then
                                If (myBoxDeleteOption = EUserBoxDeleteOption.E_Delete) Then
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    ' Private >> Public
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    ' .UserName=''
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).CreateInf.UserName = ""
                                End If
                            End If
                        Next

                        'トラック・クリック認証
                    Case CAuthSetting.EAuthModeSimple.TrackAccount
                        ' Private Group boxes are removed or made Public with an empty TrackID,
                        ' again walking from the end so that removals keep the lower indexes
                        ' valid.
                        For i As Integer = m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" AndAlso
                                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "Group" Then
                                If (myBoxDeleteOption = EUserBoxDeleteOption.E_Delete) Then
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    ' Private >> Public
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    ' .TrackID=''
                                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).TrackID = ""
                                End If
                            End If
                        Next
                        ' Only the VLAN track collection is cleared here; the non-VLAN one keeps
                        ' what was copied from DeviceData.
                        m_targetDevice.DeviceDataB02VLAN.Authentication.TrackCollection.Clear()

                        '認証しない
                    Case CAuthSetting.EAuthModeSimple.None

                End Select

                'ユーザー情報を削除
                m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()


                Return True

            Catch ex As Exception
            Finally
            End Try

            ' As in WriteDeviceInfo, False comes only from a caught exception, with LastError
            ' still NO_ERROR.
            Return False
        End Function

#End Region

#Region " 【Publicプロパティ】 "

        ''' <summary>
        ''' 操作結果のCDeviceインスタンス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.Device
            Get
                ' Nothing until Execute copies the target, unless a caller sets it first; a later
                ' Execute replaces it.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' 実行結果ステータス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property [ExecuteResult]() As Boolean Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 最終エラー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [LastErrorInfo]() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Form disabled and re-enabled around a pause; it must be set before progressSuspend or
        ''' progressResume runs, or they throw NullReferenceException.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        '''     ポーズ要求された時のUIを制御する為の親フォーム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [Parent]() As System.Windows.Forms.Form Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        '''     ポーズした時のイベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal bIsPuase As Boolean) Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.PauseProgress

        ''' <summary>
        '''     操作が終了した時に通知
        ''' </summary>
        ''' <remarks></remarks>
        Public Event TakEnd() Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.TakEnd

        ''' <summary>
        '''     操作している装置情報を管理するデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [DeviceManagementInfo]() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        '''     最終的に返されたSDKエラー番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [LastSdkErrorInfo]() As Integer Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.LastSdkErrorInfo
            Get
                ' CInt throws InvalidCastException when the fault code text is not numeric; the
                ' setter stores the number back as text with CStr.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        ''' <summary>
        '''     最終的に返されたOpenAPIエラー詳細
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property [LastOpenAPIErrorDetail]() As String Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
#End Region

#Region "【IComSequenceインターフェース】"

        ''' <summary>
        ''' Progress event this class raises: Execute sends 10 at the start, and each write method
        ''' sends 100 when it begins.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.IComExecutable.NextProgress

        ''' <summary>
        '''     認証をローカルに変更する為の情報をロードするのか
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' True as soon as any one of the address, box or other-functions load settings asks to
            ' load from the device, checked in that order and stopping at the first match.
            If (Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.E_ADDRESS) = True) Then
                Return True
            End If

            If (Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.E_BOX) = True) Then
                Return True
            End If

            If (Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.E_OTHER_FUNCTIONS) = True) Then
                Return True
            End If

            ' Reached only when none of the three settings asks to load from the device.
            Return False
        End Function

        ''' <summary>
        '''     指定された機能の情報をロードするのか
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            ' Uses the load configuration for the given function; DoLoad with any option other
            ' than E_LOADFROMDEVICE gives False, as does loading switched off.
            Dim LoadConfig As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If LoadConfig.DoLoad AndAlso (LoadConfig.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.E_LOADFROMDEVICE) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' プログレスバーを一時停止
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Suspend raises PauseProgress before disabling the parent form, while resume
            ' re-enables the form first and raises the event after it.
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' プログレスバーを再開
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        '''     ログファイル名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property [LogFileName]() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists, instead of reading FileName
                ' through Nothing.
                If Me.myLogger Is Nothing Then
                    Return ""
                End If

                Return Me.myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Part of the sequence interface; no method in this class raises it.
        ''' </summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

#End Region

        ''' <summary>
        '''     ユーザーボックス削除オプション
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        '''     ユーザーボックス削除オプション
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                ' Write-only; set it before Execute, since both write methods read it during the
                ' box pass. Left unset, it stays E_Public, so private boxes are kept and made
                ' public.
                myBoxDeleteOption = value
            End Set
        End Property


    End Class

End Namespace
