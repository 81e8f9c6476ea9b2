Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK.SimpleLib
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "CreateUserPrivateBoxByPackage - Create User Private Box By Package Method"

        ''' <summary>
        ''' Returns True when there is nothing to send, so an unsupported model or an empty list
        ''' reads the same as success. It also renames every box in the caller's list before
        ''' anything is sent.
        ''' </summary>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean

            '  If target model is not support Box, nothing will be happened.
            If Me.isSupportBox() = False Then
                Return True
            End If

            '  When UserBoxList is null(empty), nothing will be happened.
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If

            'CR324 Add User Box Name to User Name
            '2011/06/23 OpenAPI Box Change Request

            For Each _userBox As Device.Box.CBoxInfo In _UserBoxList
                ' The names are set before the package is built, so the package carries these
                ' names and the caller's box objects keep them afterwards.
                If _BoxNameToUserName Then
                    _userBox.Name = GetBoxNameToUserName(_userBox.CreateInf.UserName)
                Else
                    ' Without the user-name option, each box is named after its own BoxID.
                    _userBox.Name = _userBox.BoxID
                End If
            Next

            'CR324 Add User Box Name to User Name
            '2011/06/23 OpenAPI Box Change Request


            Dim _ReportStartPosition As Integer = 0
            Dim _ReportEndPosition As Integer = 1000
            Dim _SendHeadPosition As Integer = 0
            Dim _SendEndPosition As Integer = 0
            Dim _IsSending As Boolean = True
            Dim _appReq As New CAppReqSetPackageData
            Dim _AttachedFileName As String = Me.getAttachFileName("tmppkgbd0")
            Dim _CreateUserBoxMsgTable As New Hashtable
            Dim _FileTable As New Hashtable

            Try
                ' Generate Package
                _appReq.OperatorInfo.AuthKey = Me.m_AuthKey
                _appReq.LockKey = Me.m_LockKey
                _appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
                _appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                _appReq.ReportInfo.Address = Me.m_MyAddress
                _appReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                _appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                _appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                _appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is consumed before the request. A failed or thrown request still advances
                ' it, so IDs are unique per call but not contiguous.
                Me.m_FileID += 1
                _appReq.FileID = Me.m_FileID

                Dim _XMLstr As String = CXmlSerializeUtility.GetSerializedXml(_appReq, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)


                ' This must run before Request, which sends the file named _AttachedFileName. The
                ' message table it is given is only registered after Request returns.
                CMessageUtility.MakeUserBoxPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, _AttachedFileName, _UserBoxList, _CreateUserBoxMsgTable)

                Me.myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", _XMLstr)
                Dim _Response As String = Me.m_Req.Request("AppReqSetPackageData", _ReportStartPosition, _ReportEndPosition, _XMLstr, _AttachedFileName, _IsSending)

                Me.myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", _Response)
                ' CR 4458
                ' Map response to class, this object is used in callback thread.
                Me.m_Response = _Response
                ' This step is skipped if Request throws, because the Catch returns first and no
                ' entry is stored for this FileID.
                _FileTable.Add("CreateUserBoxMsg", _CreateUserBoxMsgTable)
                ' Item assignment replaces any earlier entry with the same ID instead of throwing.
                ' The entry is stored before the Ack check, so a rejected package still leaves
                ' one.
                m_HashTableFileID.Item(m_FileID) = _FileTable

                ' Only the file name is logged. The Finally block deletes the file, so it is gone
                ' once this method returns.
                Me.myLogger.log(_AttachedFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")

                ' Success requires an Ack. Any other response fills m_Fault and returns False.
                If CMessageUtility.IsAck(_Response, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    ' Set Fault object
                    m_Fault = CMessageUtility.GetFault(_Response, Me.m_MessageNamespace)
                    'check conflict or other error
                    Call GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserBox"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions yield False. The exception is logged and m_Fault is cleared, so no
                ' earlier fault remains.
                m_Fault = Nothing
                Me.myLogger.log(ex.ToString, "CreateUserPrivateBoxByPackage_Exception", "")
                Return False
            Finally
                ' The temporary package is removed on every path: success, rejection and
                ' exception.
                If IO.File.Exists(_AttachedFileName) Then IO.File.Delete(_AttachedFileName)
            End Try

        End Function
#End Region

        Protected Enum EAuditLogStatus As Integer
            Full
            NearFull
            Normal
            Unknown
        End Enum

        ''' <summary>
        ''' Values are implicit and positional, so inserting a member renumbers every later member.
        ''' </summary>
        Public Enum ESDKLIBERROR As Integer
            NO_ERROR
            CONNECT
            LOGIN
            BOX_CHANGE_OWNER
            GET_SUPPORTFUNCTION
            GETABBR 'not to be supported because of not implement now
            GETGROUP 'not to be supported because of not implement now
            GETPROGRAM 'not to be supported because of not implement now
            GETSCANSETTING 'not to be supported because of not implement now
            GETFILESAMP 'not to be supported because of not implement now
            GETHEADERFOTTER 'not to be supported because of not implement now
            GETCONFIG
            GETAUTH
            GETAUTH_CAPA
            GETAUTH_USER
            GETAUTH_USERAUTHDATA
            GETAUTH_DEVICESETTING
            GETAUTH_USER_COUNTER
            GETAUTH_TRACK
            GETAUTH_TRACK_COUNTER
            GET_BOX_CONFIG
            GET_DATETIME
            GET_OPTION
            GET_COUNTER_TOTAL
            GET_COUNTER_SIZE
            GET_OPENAPI_VERSION
            GET_OPERATION_LEVEL
            GET_SECURITY
            GET_POWER
            GET_WEEKLYTIMER
            GET_WORKINGDAY
            GET_REFERLICENCESETTING
            GET_NETWORKSETTING
            GET_BOX
            REGIST_ABBR 'not to be supported because of not implement now
            REGIST_GROUPABBR 'not to be supported because of not implement now
            REGIST_PROGRAMKEY 'not to be supported because of not implement now
            REGIST_SCANSETTING 'not to be supported because of not implement now
            SET_AUTHSETTING
            SET_AUTHDEVICESETTING
            SET_USERAUTH
            SET_USERAUTH_COUNTER
            SET_USERAUTH_COUNTER_CLEAR
            SET_USERAUTH_DATA
            DELETE_USERAUTH_DATA
            SET_TRACK
            SET_TRACK_COUNTER
            SET_TRACK_COUNTER_CLEAR
            SET_DATETIME
            SET_PERMANENTFAX
            SET_REFERLICENCESETTING 'Fix bug CR 4437
            DEVICE_CINFIG_CONFLICT
            DELETE_ABBR 'not to be supported because of not implement now
            DELETE_GROUP_ABBR 'not to be supported because of not implement now
            DELETE_PROGRAMKEY 'not to be supported because of not implement now
            DELETE_USER 'not to be supported because of not implement now, add service
            DELETE_TRACK
            CONFLICT_AUTHDATA
            CONFLICT_AUTHSERVER
            CONFLICT_AUTHMODE_CHANGE
            CONFLICT_SECURITY_MODE
            CONFLICT_MARKETAREA

            CHANGE_BOX_OWNER
            CREATE_BOX_PUBLIC
            CREATE_BOX_PRIVATE
            SAVE_BACKUP_ERROR
            USER_CANCEL
            DEVICE_LOCK
            NOT_SUPPORT_DEVICE
            UNKNOWN
        End Enum

        ''' <summary>
        ''' Members are numbered by position, so reordering changes their integer values.
        ''' </summary>
        Protected Enum ENetworkKind As Integer

            Snmp
            TcpipGeneral
            Lpr
            RawPort
            Ipp
            Ftpd
            FtpClient
            Http
            MailSend
            MailReceive
            Slp
            Ldap
            Ssl
            OpenApi
            Filtering
            Ntp
            NetWare
            AppleTalk
            WindowsNetwork
            TcpSocket
            Bonjour
            MailReceiveSmtp
            Smime
            WebDav
            WebService
        End Enum


#Region "Define"
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)
#End Region
    End Class 'CSdkSequence
End Namespace
