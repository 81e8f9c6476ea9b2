Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Administrator operation locks, each held as text so it is written to XML as one element.
    ''' Most locks also have Boolean views marked XmlIgnore, so the XML carries only the text.
    ''' </summary>
    Public Class COperationLevel
        ''REV MR-1732 
        ''Protect Copy Programs(Setting of which program names are hidden can be stored.)
        Private myProtectCopyProgramList As New CProtectCopyProgramCollection

        ''REV MR-1733
        '' Scaling Lock(Setting of whether Enlarge, Reduce, or Custom Size is chaged can be stored.)
        Private myMagnificationLock As String = ""

        ''REV MR-1734
        '' Overlay Option Lock(Setting of whether "Header/Footer","Page Number", or "Date/Time Stamp" 
        ''is disallowed to register, or changed can be stored.) 
        Private myOverlayLock As String = ""

        ''REV MR-1716 
        '' My Folder Lock(Setting of one of the three values below can be set.) 
        '' Allow:Enable to select or register, or edit the destination. (Initial) 
        '' Fixed by Administrator Only:Select only the destination registered by an administrator. 
        '' Priority Use for Registered Destination:Do not allow to select or register, or edit but a user can select the destination from both registered in unit and in personal authentication system. 
        Private myAddressLock As String = ""

        ''REV MR-1741
        '' Delete Job Lock(If cancel, delete, reserve, reprint and pause are restricted, the setting can be stored.)
        Private myDeleteJobLock As String = ""

        '' REV MR-1742
        '' Priority Job Change Lock(The setting of whether User Tracking Display, which represents a user name in the queue list , is displayed can be changed.)
        Private myPriorityJobChangeLock As String = ""

        ''REC MR-1735 
        '' Direct Edit Address Lock (Settings of 3 values below can be set. Only "Off" can be set for Document Custody.)(MF3300 model and later) 
        ''     * FaxOnly - A user can edit direct input fax numbers, e-mail addresses and URLs, host name, login name, password and the document storage path, 
        ''                 where information is obtained from the authentication device. However, the user cannot register or edit that information. 
        ''                 Information from the authentication device can be obtained only when the authentication type is kerberos/SSO. (OLD:"FaxOnly") 
        ''     * On - A user can register the destination to the [Address Book] and move it for direct to Netware server/Windows host/WebDAV server/FTP server/SMB server. (Default:"On") 
        ''     * Off - A user cannot register the destination to the Address Book, and cannot move it for the Netware server/Windows host/WebDAV server/FTP server/SMB server. 
        ''Note) "Direct Edit Address Lock" and "Document Custody" is linked.
        ''  In a case of need to set "Direct Edit Address Lock" is "Off", "Document Custody" settings has to set "Off".
        ''REV MR-1735
        Private myDirectEditAddressLock As String = ""
        ''REC MR-1735 Hidden attribution 
        Private myDirectEditAddressLock2 As String = ""

        ''' <summary>
        ''' Text values used only by IsAuthDataRegisterLock and IsChangeSynchronizedTrack. The other
        ''' Boolean views store "True" or "False" instead.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''REV MR-1736
        '' From Address Lock(If a change of fixed From address is set to Lock(Disallow to change), the setting can be stored.)
        Private myFromAddressLock As String = ""
        Private myFromAddressLock2 As String = ""

        ''REV MR-1737
        '' AuthData Register Lock(If an  AuthData Register is set to Lock, the setting can be stored.)
        Private myAuthDataRegisterLock As String = ""

        ''' <summary>
        ''' Starts at "Off" rather than blank, unlike the other lock fields.
        ''' IsChangeSynchronizedTrack also turns blank text into "Off" when read.
        ''' </summary>
        Private myChangeSynchronizedTrack As String = "Off"
        ''' <summary>
        ''' AddressLock keeps its text exactly as set. Nothing in this class checks it against these
        ''' values.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
        ''REC MR-1735
        ''       Change address setting from true/false type to enumeration type
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        ''' <summary>
        ''' DirectEditAddressLock is also stored and compared as raw text. Nothing in this class
        ''' checks it against these values.
        ''' </summary>
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"

        ''REV MR-1732 
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return Me.myProtectCopyProgramList
            End Get
            Set(ByVal propvalue As CProtectCopyProgramCollection)
                Me.myProtectCopyProgramList = propvalue
            End Set
        End Property

        Public Property MagnificationLock As String
            Get
                Return Me.myMagnificationLock
            End Get
            Set(ByVal propvalue As String)
                Me.myMagnificationLock = propvalue
            End Set
        End Property

        Public Property OverlayLock As String
            Get
                Return Me.myOverlayLock
            End Get
            Set(ByVal propvalue As String)
                Me.myOverlayLock = propvalue
            End Set
        End Property

        Public Property AddressLock As String
            Get
                Return Me.myAddressLock
            End Get
            Set(ByVal propvalue As String)
                Me.myAddressLock = propvalue
            End Set
        End Property

        Public Property DeleteJobLock As String
            Get
                Return Me.myDeleteJobLock
            End Get
            Set(ByVal propvalue As String)
                Me.myDeleteJobLock = propvalue
            End Set
        End Property

        ''REV MR-1742
        Public Property PriorityJobChangeLock As String
            Get
                Return Me.myPriorityJobChangeLock
            End Get
            Set(ByVal propvalue As String)
                Me.myPriorityJobChangeLock = propvalue
            End Set
        End Property

        ''REV MR-1735
        Public Property DirectEditAddressLock As String
            Get
                Return Me.myDirectEditAddressLock
            End Get
            Set(ByVal propvalue As String)
                Me.myDirectEditAddressLock = propvalue
            End Set
        End Property
        ''REC MR-1735 ********************************************
        '' Hidden attribution
        Public Property DirectEditAddressLock2 As String
            Get
                Return Me.myDirectEditAddressLock2
            End Get
            Set(ByVal propvalue As String)
                Me.myDirectEditAddressLock2 = propvalue
            End Set
        End Property
        ''*************************************************************

        ''REV MR-1736
        Public Property FromAddressLock As String
            Get
                Return Me.myFromAddressLock
            End Get
            Set(ByVal propvalue As String)
                Me.myFromAddressLock = propvalue
            End Set
        End Property
        ''REC MR-1735
        Public Property FromAddressLock2() As String
            Get
                Return Me.myFromAddressLock2
            End Get
            Set(ByVal propvalue As String)
                Me.myFromAddressLock2 = propvalue
            End Set
        End Property

        ''REV MR-1737
        Public Property AuthDataRegisterLock As String
            Get
                Return Me.myAuthDataRegisterLock
            End Get
            Set(ByVal propvalue As String)
                Me.myAuthDataRegisterLock = propvalue
            End Set
        End Property
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return Me.myChangeSynchronizedTrack
            End Get
            Set(ByVal propvalue As String)
                Me.myChangeSynchronizedTrack = propvalue
            End Set
        End Property
        ''' <summary>
        ''' Defaults to Registered. It is XmlIgnore, so it is not serialised, and Equals does not
        ''' compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As COperationLevel
            ' Returns a new object. The protect-program collection is copied through its own Copy,
            ' so the two objects do not share it. Text fields are assigned directly; strings are
            ' immutable, so the copy cannot change through the source. EditFlag is carried over as
            ' well.
            Dim Obj As New COperationLevel()

            With Obj

                .EditFlag = Me.EditFlag
                'REV  ===================== 2011/05/25
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
                'REV =====================

                ''REV ***********************************************************************************
                .MagnificationLock = Me.MagnificationLock
                ' Copies the stored text, not the Boolean views, so blank values stay blank in the
                ' copy.
                .OverlayLock = Me.OverlayLock
                .AddressLock = Me.AddressLock
                .DeleteJobLock = Me.DeleteJobLock
                .PriorityJobChangeLock = Me.PriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .DirectEditAddressLock2 = Me.DirectEditAddressLock2
                .FromAddressLock = Me.FromAddressLock
                .FromAddressLock2 = Me.FromAddressLock2
                .AuthDataRegisterLock = Me.AuthDataRegisterLock


                .ChangeSynchronizedTrack = Me.ChangeSynchronizedTrack
                ''REV ***********************************************************************************
            End With

            Return Obj

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, or the first access raises NullReferenceException. This
        ''' overloads Object.Equals rather than overriding it, so a call through an Object
        ''' reference, and GetHashCode, still use reference identity. Checks stop at the first
        ''' difference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' Most lock flags are compared through their Boolean views. Because of that, "",
            ' "False" and "false" all count as equal. Reading a view also writes "False" into
            ' blank text, so comparing changes both objects. For example, comparing "" against
            ' "False" returns True and leaves both holding "False".
            With objInfo

                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False

                'REV 2015/07/30 Change judge condition
                If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then Return False
                If Not Me.IsOverlayLock.Equals(.IsOverlayLock) Then Return False
                If Not String.Equals(Me.AddressLock, .AddressLock) Then Return False
                If Not Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) Then Return False
                If Not Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then Return False


                ' These fields are compared as raw text, so case matters. If this object's field
                ' is Nothing, the call raises NullReferenceException.
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then Return False
                If Not Me.IsFromAddressLock.Equals(.IsFromAddressLock) Then Return False
                If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then Return False
                If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then Return False


                ' Compared as text. Blank and "Off" differ here, although
                ' IsChangeSynchronizedTrack reads both as False.
                If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then Return False
                ''REV ***********************************************************************************

            End With

            Return True

        End Function
        ''' <summary>
        ''' Boolean view over the same text as PriorityJobChangeLock, hidden from XML so the setting
        ''' is written only once. The setter stores "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock As Boolean
            Get
                ' Blank text is replaced by "False" on read, so a get changes the stored value.
                ' Any other text must be convertible by CType, such as "True" or "false". Text
                ' such as "On" raises InvalidCastException.
                If Me.myPriorityJobChangeLock = Nothing OrElse Me.myPriorityJobChangeLock.Length = 0 Then
                    Me.myPriorityJobChangeLock = False
                End If
                Return CType(Me.myPriorityJobChangeLock, Boolean)

            End Get
            Set(ByVal value As Boolean)
                Me.myPriorityJobChangeLock = value
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsPriorityJobChangeLock over the same text. For example, setting this to True
        ''' stores "False", and IsPriorityJobChangeLock then reads False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission As Boolean
            Get
                If Me.myPriorityJobChangeLock = Nothing OrElse Me.myPriorityJobChangeLock.Length = 0 Then
                    Me.myPriorityJobChangeLock = False
                End If
                Return CType(Not CType(Me.myPriorityJobChangeLock, Boolean), Boolean)

            End Get
            Set(ByVal value As Boolean)
                Me.myPriorityJobChangeLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as IsPriorityJobChangeLock, over DeleteJobLock's text: blank becomes "False"
        ''' on read, and non-Boolean text throws.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock As Boolean
            Get
                If Me.myDeleteJobLock = Nothing OrElse Me.myDeleteJobLock.Length = 0 Then
                    Me.myDeleteJobLock = False
                End If
                Return CType(Me.myDeleteJobLock, Boolean)

            End Get
            Set(ByVal value As Boolean)
                Me.myDeleteJobLock = value
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsDeleteJobLock over the same text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission As Boolean
            Get
                If Me.myDeleteJobLock = Nothing OrElse Me.myDeleteJobLock.Length = 0 Then
                    Me.myDeleteJobLock = False
                End If
                Return CType(Not CType(Me.myDeleteJobLock, Boolean), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myDeleteJobLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as IsPriorityJobChangeLock, over AddressLock's text. Text that CType cannot
        ''' convert to Boolean raises InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock As Boolean
            Get
                If Me.myAddressLock = Nothing OrElse Me.myAddressLock.Length = 0 Then
                    Me.myAddressLock = False
                End If
                If Me.myAddressLock.Equals(AddressLock_Allow) Then Return False
                If Me.myAddressLock.Equals(AddressLock_FixedAdmin) OrElse Me.myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return CType(Me.myAddressLock, Boolean)

            End Get
            Set(ByVal value As Boolean)
                Me.myAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsAddressLock over the same text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock_Permission As Boolean
            Get
                If Me.myAddressLock = Nothing OrElse Me.myAddressLock.Length = 0 Then
                    Me.myAddressLock = False
                End If
                Return Not IsAddressLock
            End Get
            Set(ByVal value As Boolean)
                Me.myAddressLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as IsPriorityJobChangeLock, over MagnificationLock's text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock As Boolean
            Get
                If Me.myMagnificationLock = Nothing OrElse Me.myMagnificationLock.Length = 0 Then
                    Me.myMagnificationLock = False
                End If
                Return CType(Me.myMagnificationLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myMagnificationLock = value
            End Set
        End Property
        ''' <summary>
        ''' Inverse of IsMagnificationLock over the same text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock_Permission As Boolean
            Get
                If Me.myMagnificationLock = Nothing OrElse Me.myMagnificationLock.Length = 0 Then
                    Me.myMagnificationLock = False
                End If
                Return CType(Not CType(Me.myMagnificationLock, Boolean), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myMagnificationLock = Not value
            End Set
        End Property


        ''' <summary>
        ''' Same rules as IsPriorityJobChangeLock, over FromAddressLock's text. FromAddressLock2 has
        ''' no such view and is compared as raw text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock As Boolean
            Get
                If Me.myFromAddressLock = Nothing OrElse Me.myFromAddressLock.Length = 0 Then
                    Me.myFromAddressLock = False
                End If
                Return CType(Me.myFromAddressLock, Boolean)

            End Get
            Set(ByVal value As Boolean)
                Me.myFromAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsFromAddressLock over the same text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock_Permission As Boolean
            Get
                If Me.myFromAddressLock = Nothing OrElse Me.myFromAddressLock.Length = 0 Then
                    Me.myFromAddressLock = False
                End If
                Return CType(Not CType(Me.myFromAddressLock, Boolean), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myFromAddressLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as IsPriorityJobChangeLock, over OverlayLock's text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock As Boolean
            Get
                If Me.myOverlayLock = Nothing OrElse Me.myOverlayLock.Length = 0 Then
                    Me.myOverlayLock = False
                End If
                Return CType(Me.myOverlayLock, Boolean)

            End Get
            Set(ByVal value As Boolean)
                Me.myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsOverlayLock over the same text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock_Permission As Boolean
            Get
                If Me.myOverlayLock = Nothing OrElse Me.myOverlayLock.Length = 0 Then
                    Me.myOverlayLock = False
                End If
                Return CType(Not CType(Me.myOverlayLock, Boolean), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myOverlayLock = Not value
            End Set
        End Property

        ''REV MR-1732
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal propvalue As EEditFlag)
                Me.myEditFlag = propvalue
            End Set
        End Property

        ''' <summary>
        ''' True only for OnError and OnErrorDuplicate. Every other flag, including Modified, is not
        ''' an error.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only Modified counts as edited. Registered and the error states do not.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Unlike the other lock views, this one uses "On" and "Off". A blank value reads as False
        ''' without being rewritten.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthDataRegisterLock As Boolean
            Get
                ' REV 2015/07/30 Change behavior when blank element
                If Me.myAuthDataRegisterLock = Nothing OrElse (Me.myAuthDataRegisterLock.Length = 0) Then
                    Return False
                End If

                ' Exact, case-sensitive match, so "on" or "True" read as False.
                If Me.myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Stores "On" or "Off", never "True" or "False".
                If value Then Me.myAuthDataRegisterLock = FUNC_COMMON_ON Else Me.myAuthDataRegisterLock = FUNC_COMMON_OFF

            End Set
        End Property
        ''REV MR-0005
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack As Boolean
            Get
                ' Blank text becomes "Off" on read, so a get can change the stored value and what
                ' Equals compares next.
                If String.IsNullOrEmpty(Me.myChangeSynchronizedTrack) Then Me.myChangeSynchronizedTrack = FUNC_COMMON_OFF

                If Me.myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Stores "On" or "Off".
                If value Then Me.myChangeSynchronizedTrack = FUNC_COMMON_ON Else Me.myChangeSynchronizedTrack = FUNC_COMMON_OFF

            End Set
        End Property
    End Class
End Namespace
