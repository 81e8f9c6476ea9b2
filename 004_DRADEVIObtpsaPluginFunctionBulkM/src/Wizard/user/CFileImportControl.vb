' Builds user-import requests and turns an import run into a list of users for the wizard.
' MakeRequest fills a CRequest for a USER import keyed by the given key list, with a 1000-row
' limit and the caller's form, help path and product title. ExecuteLoad wraps a request and a
' result in V40 objects. When no import has run yet, it first loads the V40 request with the users
' of whichever device (V30, V23 or V20 form) the result already holds, then calls Execute. A
' second switch on the final status either collects the users into a V30B collection or picks the
' message for outStrError.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data

Namespace Wizard.user
''' <summary>
''' Both functions are Shared, so callers use them without creating an instance.
''' </summary>
Public Class CFileImportControl
  Dim myParentForm As System.Windows.Forms.Form

  ''' <summary>
  ''' Returns a new request on each call, so no state is shared between calls. A Nothing _KeyList
  ''' makes the For Each throw, and an empty list leaves KeyList empty.
  ''' </summary>
  Public Shared Function MakeRequest(ByVal _KeyList As ArrayList, _
                                      ByVal parentForm As System.Windows.Forms.Form, ByVal helpNamespace As String) As CRequest

    ' ゲスト認証(KeyList) をキーとしてインポート
    Dim _Request As New CRequest

    Dim models As String
    Dim _filecontroller As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.CFileImportController
    Dim _v3Request As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.CRequest
    Dim _v3Result As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.CResult

    ' 端末自動作成の観点から、バージョン情報を入力する
    models = ""
    Dim newDevice As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice()
    ' The key of a freshly made V30 CDevice serves only as the version marker; newDevice itself is
    ' not attached to the request.
    _Request.VersionKey = newDevice.Key()

    _Request.ImportItem = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.EImportItem.USER
    _Request.UserRequestItems.AuthTypeServer = False
    _Request.UserRequestItems.TrackOnWith = False

    Dim KeyName As String
    ' Keys are copied in list order, with no check for duplicates.
    For Each KeyName In _KeyList
      _Request.UserRequestItems.KeyList.Add(KeyName)
    Next

    ' インポート時のインポート件数の上限
    _Request.ImportLimitSetting.Limit = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed.ELimit.LIMIT_YES
    _Request.ImportLimitSetting.LimitMaxRowCount = 1000     ' 階層別の場合、連結したデータ件数数(固定の1000で問題ないと思われる)


    _Request.CommonSetting.IsJapan = True
    _Request.CommonSetting.ParentForm = parentForm
    ' Application.ProductName is the product name of the running Windows Forms application, so
    ' message boxes raised by the import carry the host program's title.
    _Request.CommonSetting.MessageBoxTitle = Application.ProductName
    _Request.CommonSetting.HelpPath = helpNamespace

    Return _Request

  End Function

  ''' <summary>
  ''' Wraps the request and result in V40 objects, runs the import only for NONE (none run yet), and returns
  ''' the users as a V30B collection. The return value is never Nothing; on any failure it is an
  ''' empty collection and the reason is in outStrError.
  ''' </summary>
  Public Shared Function ExecuteLoad(ByVal _Request As CRequest, ByVal _Result As CResult, ByRef outStrError As String) As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.CUserInfoCollection
    ' Starts empty and is replaced only on the OK path when at least one user exists, which is how
    ' every other outcome returns an empty collection.
    Dim ImportUserList As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.CUserInfoCollection
    ' These two objects also supply the lookup keys into _Result. The V30 key is tried before the
    ' V23 key, and both are tried before the result's own DataObject key.
    Dim _targetKeyDevice As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
    Dim _targetKeyDeviceV23 As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

    Dim _filecontroller As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.CFileImportController
    Dim _v3Request As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.CRequest
    Dim _v3Result As New DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Data.CResult

    ' From here on the status is read from _v3Result, not from _Result directly.
    _v3Request.SetV3DataObject(_Request)
    _v3Result.SetV3DataObject(_Result)

    ' データ削除クラスが使うため、予め機種情報をセットしておく
    Select Case _v3Result.Status
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE
        ' Only the first matching key is used, so a result holding both a V30 and a V23 device
        ' takes the V30 data. If no key matches, no users are added and AuthType is left unset,
        ' but Execute below still runs.
        If _Result.ContainsDevice(_targetKeyDevice.Key) Then

          _targetKeyDevice.DeviceDataB02 = DirectCast(_Result.GetDevice(_targetKeyDevice.Key), DRADEVIO.bt.psa.v3.DataObjectV30.CDevice).DeviceDataB02.Copy()
          For Each _user As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In _targetKeyDevice.DeviceDataB02.Authentication.UserCollection
            Dim v30Item As New Hashtable
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.UserName, _user.AuthUserSetting.UserName)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.Password, _user.AuthUserSetting.Password)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.Address, _user.AuthUserSetting.Address)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.TrackName, _user.AuthUserSetting.TrackName)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.EditFlag, _user.EditFlag)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.UserInfoObject, _user)
            ' Only this V30 branch passes card IDs. When IsImportCardId is off, the user's
            ' AuthData is blanked instead, and because the same CUserInfo is stored under
            ' UserInfoObject, that entry carries the blank value too.
            If _v3Request.IsImportCardId Then
              v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.CardId, _user.UserAuthData.AuthData)
            Else
              _user.UserAuthData.AuthData = ""
            End If

            _v3Request.ImportData.DeviceData.UserCollection.Add(v30Item)
          Next

          ' AuthType values other than "Device" or "Server", including Nothing, map to
          ' EAuthType.None.
          Select Case _targetKeyDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            Case "Device"
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.Device
            Case "Server"
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.Server
            Case Else
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.None
          End Select

        ElseIf _Result.ContainsDevice(_targetKeyDeviceV23.Key) Then

          ' The V23 data is converted to V30 so the same per-user loop can run. This branch never
          ' adds CardId.
          _targetKeyDeviceV23.DeviceDataB02 = DirectCast(_Result.GetDevice(_targetKeyDeviceV23.Key), DRADEVIO.bt.psa.v2.DataObjectV23.CDevice).DeviceDataB02.Copy()
          _targetKeyDevice.DeviceDataB02 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(_targetKeyDeviceV23.DeviceDataB02)

          For Each _user As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In _targetKeyDevice.DeviceDataB02.Authentication.UserCollection
            Dim v30Item As New Hashtable
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.UserName, _user.AuthUserSetting.UserName)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.Password, _user.AuthUserSetting.Password)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.Address, _user.AuthUserSetting.Address)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.TrackName, _user.AuthUserSetting.TrackName)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.EditFlag, _user.EditFlag)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.UserInfoObject, _user)

            _v3Request.ImportData.DeviceData.UserCollection.Add(v30Item)
          Next

          ' Mapped the same way as in the V30 branch.
          Select Case _targetKeyDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            Case "Device"
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.Device
            Case "Server"
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.Server
            Case Else
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.None
          End Select

        ElseIf _Result.ContainsDevice(_Result.DataObject.Key) Then
          _targetKeyDevice.DeviceDataB02 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30 _
            (DirectCast(_Result.GetDevice(_Result.DataObject.Key), DRADEVIO.bt.psa.v2.DataObject.CDevice).DeviceDataB02).Copy()

          For Each _user As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In _targetKeyDevice.DeviceDataB02.Authentication.UserCollection
            Dim v30Item As New Hashtable
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.UserName, _user.AuthUserSetting.UserName)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.Password, _user.AuthUserSetting.Password)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.Address, _user.AuthUserSetting.Address)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.TrackName, _user.AuthUserSetting.TrackName)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.EditFlag, _user.EditFlag)
            v30Item.Add(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.UserInfoObject, _user)

            _v3Request.ImportData.DeviceData.UserCollection.Add(v30Item)
          Next

          Select Case _targetKeyDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            Case "Device"
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.Device
            Case "Server"
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.Server
            Case Else
              _v3Request.ImportData.DeviceData.AuthType = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EAuthType.None
          End Select

        End If

        ' The import runs only when VersionKey is set. A Nothing or empty key turns into
        ' ERROR_FILE_FORMAT without calling Execute. MakeRequest fills it from a new CDevice key, so
        ' requests built there pass unless that key is empty.
        If _Request.VersionKey Is Nothing OrElse "".Equals(_Request.VersionKey) Then
          _v3Result.Status = DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
        Else
          ' Execute returns a new result object, so the second switch reads its status and user
          ' collection, not the ones wrapped from _Result.
          _v3Result = _filecontroller.Execute(_v3Request)
        End If
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK
        ' On OK the existing V20 device data is converted to V30. The second switch then
        ' appends the users already held in the result to it.
        _targetKeyDevice.DeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(_Result.DataObject.DeviceData).Copy()
    End Select

    ' インポートしたデータの反映
    Select Case _v3Result.Status
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.OK

        Dim ErrorMessage As String = ""
        ' Each entry is a Hashtable keyed by EUserKey. A key missing from an entry reads as
        ' Nothing, which the checks below turn into an empty string.
        For Each _item As Hashtable In _v3Result.DeviceData.UserCollection
          Dim _v30NewUserAuth As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

          ' UserName is the only field that is not turned from Nothing into an empty string.
          _v30NewUserAuth.AuthUserSetting.UserName = CStr(_item(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.UserName))
          ' ErrorMessage is reused here only as a scratch holder for each field value; it carries
          ' no error.
          ErrorMessage = CStr(_item(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.Password))
          If ErrorMessage Is Nothing Then
            ErrorMessage = ""
          End If
          _v30NewUserAuth.AuthUserSetting.Password = ErrorMessage

          ErrorMessage = CStr(_item(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.Address))
          If ErrorMessage Is Nothing Then
            ErrorMessage = ""
          End If
          _v30NewUserAuth.AuthUserSetting.Address = ErrorMessage

          ErrorMessage = CStr(_item(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.TrackName))
          If ErrorMessage Is Nothing Then
            ErrorMessage = ""
          End If
          _v30NewUserAuth.AuthUserSetting.TrackName = ErrorMessage


          ErrorMessage = CStr(_item(DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EUserKey.CardId))
          If ErrorMessage Is Nothing Then
            ErrorMessage = ""
          End If
          _v30NewUserAuth.UserAuthData.AuthData = ErrorMessage

          ' Users are appended to DeviceData, so any users already there stay ahead of the newly
          ' added ones.
          _targetKeyDevice.DeviceData.Authentication.UserCollection.Add(_v30NewUserAuth)

        Next
        ' The count covers every user in DeviceData, not only the added ones. For example, with OK
        ' on entry, 2 users converted from the V20 data plus 3 entries in the result give 5. With
        ' 0 and 0, the failure message is set and the empty collection is returned.
        Dim _listCount As Integer = _targetKeyDevice.DeviceData.Authentication.UserCollection.Count
        If _listCount > 0 Then
          ImportUserList = DataConvert.CUserConvert.v30ToV30B(_targetKeyDevice.DeviceData.Authentication.UserCollection)
          ' outStrError is cleared only here, when the load succeeded with at least one user.
          outStrError = ""
        Else
          outStrError = Resource.CResourceUtility.getResource("Message_FailedDataLoad")
        End If

      ' On Cancel the collection stays empty, and outStrError receives this text as written,
      ' without a getResource lookup.
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.Cancel
        outStrError = "Message_CancelDataLoad"
      ' NONE is reached here only when Execute itself returned NONE. A missing VersionKey turns
      ' into ERROR_FILE_FORMAT instead.
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.NONE
        outStrError = Resource.CResourceUtility.getResource("Message_FailedDataLoad")
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
        outStrError = Resource.CResourceUtility.getResource("Message_FailedFileEmpty")
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
        'ミニバンとは異なる定数なのでメッセージが異なる
        outStrError = Resource.CResourceUtility.getResource("Message_FailedFileDataNothing")
      ' Also reached without any call to Execute when VersionKey is Nothing or empty.
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
        outStrError = Resource.CResourceUtility.getResource("Message_FailedFileFormat")
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_SELECT
        outStrError = Resource.CResourceUtility.getResource("Message_FailedFileSelect")
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_FILE_USE
        outStrError = Resource.CResourceUtility.getResource("Message_FailedFileUsing")
      Case DRADEVIO.bt.psa.v3.Library.FileImportLibV40.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
        outStrError = Resource.CResourceUtility.getResource("Message_FailedFileUnmatchPassword")
    End Select

    ' For any status not listed above, outStrError keeps the value the caller passed in, and the
    ' returned collection is empty.
    Return ImportUserList

  End Function

End Class
End Namespace
