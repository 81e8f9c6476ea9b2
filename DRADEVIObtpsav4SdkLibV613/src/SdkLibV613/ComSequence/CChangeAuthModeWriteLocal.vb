' Applies an authentication-mode change to a device's data by editing in-memory device objects,
' and reports the outcome through IComExecutable. Execute takes a snapshot of the target device
' and calls WriteDeviceInfo. WriteDeviceInfo copies the new authentication settings held in
' DeviceData over the ones held in DeviceDataB02. It converts track entries when the simple track
' mode flips, and strips private boxes plus the user or track list that the new mode no longer
' uses. Execute then builds the result device that callers read through Device after TakEnd fires.
' BoxDeleteOption must be set before Execute to choose between deleting boxes and making them
' public.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports System.Management
Namespace SdkLibV613.ComSequence
    Public Class CChangeAuthModeWriteLocal
        Inherits CSdkSequence
        Implements IComExecutable
#Region " Construct and Destruct "
        Private m_CryptoKey As String
        ''' <summary>
        ''' Only stores its arguments. The target device is read and changed later by Execute and
        ''' WriteDeviceInfo.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            MyBase.m_targetDevice = _TargetDevice
        End Sub
        ''' <summary>
        ''' Rewrites every track in DeviceData when the simple track mode differs between
        ''' DeviceDataB02 (treated as the current mode) and DeviceData (the requested mode). It must
        ''' run before DeviceDataB02.Authentication is overwritten, or both modes would read the
        ''' same and nothing would change.
        ''' </summary>
        Private Sub convertTrackData(ByVal targetDevice As CDevice)
            Dim isSimpleAuth As Boolean = False
            Dim EstietAuthMode As DataObjectV613.Device.UserAuth.CAuthSetting.ETrackModeSimple = targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim NewAuthMode As DataObjectV613.Device.UserAuth.CAuthSetting.ETrackModeSimple = targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            ' Only a switch between Password and Account counts. Same-mode pairs and any other
            ' enum value leave isSimpleAuth False, so the tracks are kept as they are.
            If (EstietAuthMode = DataObjectV613.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password) AndAlso (NewAuthMode = DataObjectV613.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account) Then
                isSimpleAuth = True
            ElseIf (EstietAuthMode = DataObjectV613.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account) AndAlso (NewAuthMode = DataObjectV613.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password) Then
                isSimpleAuth = True
            Else
                isSimpleAuth = False
            End If

            If isSimpleAuth = False Then
                Return
            End If

            Dim trackCollection As DataObjectV613.Device.UserAuth.CTrackInfoCollection = targetDevice.DeviceData.Authentication.TrackCollection
            Dim Count As Integer = 0
            ' An empty track collection gives an upper bound of -1, so the loop body never runs.
            For Count = 0 To trackCollection.Count - 1
                If NewAuthMode = DataObjectV613.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
                    ' Going to Password mode, the old password becomes the track's name and the
                    ' info is blanked. For example, a track named "A" with password "123" ends up
                    ' named "123" with empty info.
                    trackCollection.Item(Count).TrackSetting.TrackName = trackCollection.Item(Count).TrackSetting.TrackPassword
                    trackCollection.Item(Count).TrackSetting.TrackInfo = ""
                Else ' NewAuthMode=ETrackModeSimple.tracknameandpassword then
                    ' Going to Account mode, the name is copied into both the password and the
                    ' info. For example, a track named "123" ends up with password "123" and info
                    ' "123".
                    trackCollection.Item(Count).TrackSetting.TrackPassword = trackCollection.Item(Count).TrackSetting.TrackName
                    trackCollection.Item(Count).TrackSetting.TrackInfo = trackCollection.Item(Count).TrackSetting.TrackName
                End If
            Next

        End Sub
#End Region 'Construct and Destruct 

#Region " Localize "
        Public Event OnProgress(ByVal percentage As Integer)
#End Region 'Localize 

#Region "Interface"
        ''' <summary>
        ''' Result flow: NextProgress(10), then the write, then TakEnd, which is raised on every
        ''' path that does not throw. On a null target, ExecuteResult is False and m_ResultDevice is
        ''' not assigned by this call.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If
            ' The result copy is taken before WriteDeviceInfo edits the target, so the edits reach
            ' it only through the rebuild below.
            m_ResultDevice = m_targetDevice.Copy
            ' Keeps DeviceDataB02 as it was before the write, so the rebuilt result starts from
            ' the pre-change data.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_ExecuteResult = WriteDeviceInfo()
            If m_ExecuteResult = True Then
                ' On success, both DeviceDataB01 and DeviceData are reset to the pre-write
                ' snapshot. Only the authentication and box data are then taken from the edited
                ' target.
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                ' These two lines read DeviceDataB02 after WriteDeviceInfo has replaced its
                ' authentication and pruned its boxes.
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox
                ' Makes DeviceDataB02 match the rebuilt DeviceData, so the result device carries
                ' no pending difference between the two.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If
            RaiseEvent TakEnd()

        End Sub
        ''' <summary>
        ''' WRITE TO DEVICE
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean

            Dim sDetail As String = ""

            ' Reset to NO_ERROR and not set again anywhere in this method, even when an exception
            ' is caught.
            Me.LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(100)
            ' If anything in the block throws, the Catch swallows it and the function ends without
            ' a Return. A Boolean function then returns False, so Execute skips the rebuild.
            Try
                ''''''''''''''''''''''track management'''''''''''''''''''''
                If isTrackManagementOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso _
                    isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Conversion happens only when track management is on in both the old and the
                    ' new settings.
                    convertTrackData(Me.m_targetDevice)
                End If

                ' From here on, DeviceDataB02 holds the requested authentication. The Select below
                ' branches on the new mode.
                m_targetDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceData.Authentication.Copy
                Select Case m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    ' No authentication: boxes and the user and track lists are left untouched.
                    Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount, DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        ' Walks backwards so that RemoveAt(j) only shifts entries that have
                        ' already been visited. A forward walk would skip the element after each
                        ' removed one.
                        For j = Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.Attribute = "Private" _
                            AndAlso Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.BoxType = "User" Then
                                ' Only E_Delete removes a box. Any other option value, including
                                ' the default E_Public, keeps the box as public.
                                If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(j)
                                Else
                                    ' A kept box becomes public and loses its owner name, because
                                    ' the user list it referred to is cleared just below.
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.Attribute = "Public"
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).CreateInf.UserName = ""
                                End If
                            End If
                        Next
                        ' Track modes do not use per-user accounts, so the user list is emptied
                        ' after the boxes that depend on it are handled.
                        Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                    Case DataObjectV613.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                        ' Same backward removal as the track branch, but it targets private boxes
                        ' whose type is "Group", which are tied to tracks.
                        For j = Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                            If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.Attribute = "Private" _
                            AndAlso Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.BoxType = "Group" Then
                                If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.RemoveAt(j)
                                Else
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).ComInf.BoxAttribute.Attribute = "Public"
                                    ' A kept group box becomes public and its track link is
                                    ' cleared, because the track list is emptied next.
                                    Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList(j).TrackID = ""
                                End If
                            End If
                        Next
                        ' User authentication does not use tracks, so the whole track list is
                        ' dropped.
                        Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

                End Select

                Return True
            Catch ex As Exception

            Finally
                Try
                Catch ex As Exception
                End Try
            End Try

        End Function

        ''' <summary>
        ''' Holds Nothing until Execute has run on a non-null target or the setter has been called.
        ''' </summary>
        Public Property Device() As DataObjectV613.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV613.CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        Public Event PauseProgress(ByVal [resume] As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.DeviceManagementInfo
            Get
                Return MyBase.m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                MyBase.m_DeviceManagementInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored as a string on the fault object. The getter's CInt throws InvalidCastException if
        ''' that string is not numeric.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(MyBase.m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                MyBase.m_Fault.faultcode = CStr(Value)
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail() As String Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.LastOpenAPIErrorDetail
            Get
                Return MyBase.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)

                MyBase.m_Fault.faultstring = Value
            End Set
        End Property
        Public Event NextProgress(ByVal DefaultProgress As Double) Implements IComExecutable.NextProgress
#End Region 'Interface 

#Region "Private Method"
        ''' <summary>
        ''' To check if MainLoad property of function is true
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' Returns True as soon as the Address, Copy or Fax load configuration is set to load
            ' with the normal option. The checks run in that order and stop at the first match.
            If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) = True Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Copy) = True Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Fax) = True Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' To check if MainLoad property of function is true
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            ' Both conditions must hold: DoLoad alone is not enough when LoadOption is anything
            ' other than normal.
            With _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
                If .DoLoad = True AndAlso _
                    .LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.normal Then
                    Return True
                End If
            End With

            Return False
        End Function
        ''' <summary>
        ''' The pause event is raised before the parent form is disabled. m_Parent must be set
        ''' first, or accessing Enabled throws NullReferenceException.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False

        End Sub

        ''' <summary>
        ''' Runs in the reverse order of progressSuspend: the form is re-enabled first, then
        ''' progress resumes.
        ''' </summary>
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)

        End Sub

#End Region 'Private Method 
        ''' <summary>
        ''' Returns an empty string when no logger exists, rather than failing.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing = True Then Return ""
                Return Me.myLogger.FileName
            End Get
        End Property
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
        Private m_ExecuteResult As Boolean
        Private m_Parent As System.Windows.Forms.Form


        ''' <summary>
        ''' Defaults to E_Public, so private boxes are kept as public unless a caller sets
        ''' BoxDeleteOption to E_Delete before Execute.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)

                Me.myBoxDeleteOption = value
            End Set
        End Property
    End Class
End Namespace
