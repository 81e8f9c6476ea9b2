' Applies a change of authentication mode to a device's in-memory data. Execute copies the target
' device and keeps its pre-update data (DeviceDataB02), then calls WriteDeviceInfo.
' WriteDeviceInfo converts track data when the track mode flips and copies the new authentication
' settings into DeviceDataB02. It then makes private boxes public or deletes them, and clears the
' user or track collection tied to the new mode. On success Execute rebuilds the result device
' from the saved data plus the updated authentication and box list, and the caller reads it
' through Device after the TakEnd event that ends both of Execute's normal exits.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine

Namespace SdkLibV53.ComSequence

    Public Class CChangeAuthModeWriteLocal

        Inherits CSdkSequence : Implements IComExecutable

        Event OnProgress(ByVal percentage As Integer)

#Region "delegate event"
        '処理結果を保持する
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
        Private m_CryptoKey As String
        ''' <summary>
        ''' True only after Execute ran WriteDeviceInfo and it returned True; read through
        ''' ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        Private m_Parent As System.Windows.Forms.Form
#Region "IComExecutableの宣言"

#Region " イベント宣言 "


        Public Event PauseProgress(ByVal IsProgress As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Event NextProgress(ByVal oneTailLength As Double) Implements IComExecutable.NextProgress
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

#End Region

#End Region

#End Region

        ''' <summary>
        ''' Decides what happens to matching private boxes: E_Delete removes them, and any other
        ''' value, including this default E_Public, makes them public instead.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#Region "WriteLocalDB_前処理"

        ''' <summary>
        ''' Rewrites every track in the updated data (DeviceData) when the simple track mode
        ''' switches between Account and Password, so the value that identified a track under the
        ''' old mode carries over. It must run before WriteDeviceInfo copies DeviceData's
        ''' authentication into DeviceDataB02, because DeviceDataB02 still holds the old mode here.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As DataObjectV53.CDevice)

            Dim TrackModeConvertFlag As Boolean = False

            Dim beforeMode As DataObjectV53.Device.UserAuth.CAuthSetting.ETrackModeSimple _
                = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode

            Dim latestMode As DataObjectV53.Device.UserAuth.CAuthSetting.ETrackModeSimple _
                = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode


            ' 認証モードがユーザTrackならトラックモードを変換する
            If (beforeMode = DataObjectV53.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account) AndAlso _
               (latestMode = DataObjectV53.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password) Then

                TrackModeConvertFlag = True

            ElseIf (beforeMode = DataObjectV53.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password) AndAlso _
                   (latestMode = DataObjectV53.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account) Then

                TrackModeConvertFlag = True

            End If

            ' Same mode, or a switch involving any other mode: tracks are left as they are.
            If (TrackModeConvertFlag = False) Then Return

            Dim trackObject As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
                  = device.DeviceData.Authentication.TrackCollection

            Dim leng As Integer = trackObject.Count - 1

            For i As Integer = 0 To leng

                ' Password to Account: the old password becomes the track name, so password 1234
                ' gives name 1234 and empty info. Account to Password copies the name into both
                ' password and info.
                If (latestMode = DataObjectV53.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account) Then

                    trackObject.Item(i).TrackSetting.TrackName = trackObject.Item(i).TrackSetting.TrackPassword
                    trackObject.Item(i).TrackSetting.TrackInfo = ""

                Else

                    trackObject.Item(i).TrackSetting.TrackPassword = trackObject.Item(i).TrackSetting.TrackName
                    trackObject.Item(i).TrackSetting.TrackInfo = trackObject.Item(i).TrackSetting.TrackName

                End If

            Next

        End Sub

#End Region

        ''' <summary>
        ''' Only stores the device and key; nothing is copied or changed until Execute runs.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DataObjectV53.CDevice, _
                  ByVal _LogFolder As String, ByVal _DataFolder As String, _
                  ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub

#Region "IComExecutableの実装"

        Public Sub Execute() Implements IComExecutable.Execute

            ' Lets the UI process pending messages before the work starts.
            System.Windows.Forms.Application.DoEvents()

            RaiseEvent NextProgress(10)

            ' Without a device the run fails, but TakEnd is still raised so the caller isn't left
            ' waiting.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            '処理対象の装置をコピーする
            m_ResultDevice = m_targetDevice.Copy

            ' 更新前の装置を保存
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy

            ' 更新後の装置をローカルに書き込み
            m_ExecuteResult = WriteDeviceInfo()

            ' The result copy was taken before WriteDeviceInfo changed the target, so it is
            ' rebuilt here. It starts from the pre-update data, takes the authentication and box
            ' list from the target's updated DeviceDataB02, and ends with its own DeviceDataB02 as
            ' a copy of the merged DeviceData.
            If m_ExecuteResult = True Then

                ' データセットに極力重複しないように、ソースコードを変更。
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                ' The box list is assigned directly, without the Copy call used for the
                ' authentication above.
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox

                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy

            End If

            RaiseEvent TakEnd()

        End Sub


        ''' <summary>
        ''' Works in place on the target device and returns True when every step finishes. Any
        ''' exception is caught, and the function then ends without a Return, giving its default
        ''' value False.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean

            Dim errorMessage As String = ""

            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(100)

            Try


                'If AuthMode.SimpleTrackMode of before Info and after Info is User/Track - not equal(terminate Guid/password)
                If (Me.isTrackManagementOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) AndAlso _
                    (Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then

                    Me.convertTrackData(Me.m_targetDevice)

                End If

                ' From here DeviceDataB02 holds the new authentication, so the Select below
                ' branches on the new mode.
                Me.m_targetDevice.DeviceDataB02.Authentication = _
                    Me.m_targetDevice.DeviceData.Authentication.Copy


                Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode

                    ' No authentication: boxes and collections are left unchanged.
                    Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.None

                    ' User modes: only boxes that are both Private and of type User are affected,
                    ' and then the whole user collection is emptied.
                    Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth, _
                         DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack

                        '認証モードを　　ユーザ→部門管理、ユーザ→ユーザフォルダ に変更時には
                        'ユーザボックスの公開に変更し、ローカルのボックスリスト画面で表示する
                        'ユーザコレクションを全てクリアする  

                        For i As Integer = Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1

                            'プライベートであり、ユーザーボックスの場合
                            If (Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private") AndAlso _
                               (Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "User") Then


                                ' The list is walked from the last index down, so RemoveAt only
                                ' shifts boxes that were already checked.
                                If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    ' A box kept as public loses its creator's user name.
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).CreateInf.UserName = ""

                                End If

                            End If

                        Next

                        ' Runs after the box loop, so the user collection is cleared whatever the
                        ' delete option was.
                        Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()


                    ' Track account mode handles private Group boxes the same way, clearing
                    ' TrackID on kept boxes, then empties the track collection.
                    Case DataObjectV53.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount

                        ''認証モードを　　ユーザ→トラック に変更時には
                        ''ユーザボックスの公開に変更し、ローカルのボックスリスト画面で表示する
                        ''ローカルのトラックコレクションのcheckした項目を設定情報collectionへ登録する 
                        For i As Integer = Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1

                            If (Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Private") AndAlso _
                                (Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.BoxType = "Group") Then

                                If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(i)
                                Else
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).ComInf.BoxAttribute.Attribute = "Public"
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(i).TrackID = ""
                                End If

                            End If

                        Next

                        Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()


                End Select

                ' Reached only when no step threw.
                Return True

            Catch ex As Exception

            Finally

                Try

                Catch ex2 As Exception

                End Try

            End Try

        End Function

        ''' <summary>
        ''' Holds the merged result after a successful Execute. After a failed write it is the plain
        ''' copy taken before WriteDeviceInfo ran.
        ''' </summary>
        Public Property Device() As DataObjectV53.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV53.CDevice)
                '処理結果を設定する
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' False both before Execute runs and after any failed run.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Shadows the base member and reads and writes m_LastError directly.
        ''' </summary>
        Public Shadows Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        Public Shadows Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' The fault code is stored as text; CInt throws when that text isn't numeric, and the
        ''' setter stores the integer's string form.
        ''' </summary>
        Public Shadows Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property
        Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
#End Region

#Region "ProcessDialogの表示・非表示を切り替える処理"

        ''' <summary>
        ''' True when any of the System, User or DeviceConfiguration functions is set to load from
        ''' the device; checks stop at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.System) = True Then
                Return True
            End If

            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.User) = True Then
                Return True
            End If

            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.DeviceConfiguration) = True Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' A function counts only when its config has DoLoad set and LoadOption FROM_DEVICE.
        ''' ItemByFunction must return a config for the function, since its result is read without a
        ''' null check.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                          ByVal _Function As EFunction) As Boolean

            Dim loc_LoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _
                _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If loc_LoadConfig.DoLoad Then
                If loc_LoadConfig.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.FROM_DEVICE Then
                    Return True
                End If
            End If

            Return False

        End Function

        ''' <summary>
        ''' Raises PauseProgress(False) before disabling the parent form; progressResume undoes both
        ''' steps in reverse order. Parent must be assigned before either runs.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

#End Region

        ''' <summary>
        ''' Returns empty text when no logger exists.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If (Me.myLogger Is Nothing) Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Must be set before Execute for the chosen option to apply to the box loops; there is no
        ''' getter.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property

    End Class


End Namespace
