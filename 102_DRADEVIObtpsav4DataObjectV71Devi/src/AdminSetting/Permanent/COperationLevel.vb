Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent

    '==============================================================================
    ''' <summary>
    ''' operationLevel Setting parameter
    ''' </summary>
    '''*****************************************************************************
    ''' <remarks>operationLevel Setting parameter.</remarks>
    '''*****************************************************************************
    Public Class COperationLevel
        ''' <summary>Protect Copy Program</summary>
        Private myProtectCopyProgramList As New Parameter.CProtectCopyProgramCollection
        ''' <summary>Magnification Lock</summary>
        Private myMagnificationLock As String = ""
        ''' <summary>Overlay Lock</summary>
        Private myOverlayLock As String = ""
        ''' <summary>Address Lock</summary>
        Private myAddressLock As String = ""
        ''' <summary>DeleteJob Lock</summary>
        Private myDeleteJobLock As String = ""
        ''' <summary>PriorityJob Change Lock</summary>
        Private myPriorityJobChangeLock As String = ""
        ''' <summary>Direct Edit Address Lock</summary>
        Private myDirectEditAddressLock As String = ""
        ''' <summary>Direct Edit Address Lock2</summary>
        Private myDirectEditAddressLock2 As String = ""
        ''' <summary>from Address Lock</summary>
        Private myFromAddressLock As String = ""
        ''' <summary>Edit Flag</summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        ''' <summary>from Address Lock2</summary>
        Private myFromAddressLock2 As String = ""
        ''' <summary>auth Data Register Lock</summary>
        Private myAuthDataRegisterLock As String = ""
        ''' <summary>change Synchronized Track</summary>
        Private myChangeSynchronizedTrack As String = "Off"
        ''' <summary>program Function By User</summary>
        Private myProgramFunctionByUser As String = "Off"

        '----------------------------------------------------------------------
#Region "Const definition"

        ''' <summary>Common ON</summary>
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>Common OFF</summary>
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>Address Lock allow</summary>
        Public Const AddressLock_Allow As String = "Allow"
        ''' <summary>Address Lock fixedAdminAddr</summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        ''' <summary>Address Lock priorityUserAddr</summary>
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        ''' <summary>DirectEditAddress FaxOnly</summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        ''' <summary>DirectEditAddress On</summary>
        Public Const DirectEditAddressLock_On As String = "On"
        ''' <summary>DirectEditAddress Off</summary>
        Public Const DirectEditAddressLock_Off As String = "Off"
#End Region
        '----------------------------------------------------------------------------

        '-----------------------------------------------------------------------------------------
        ' Data property
        '-----------------------------------------------------------------------------------------
#Region "Data Property"

        ''' <summary>Protect Copy Program</summary>
        Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
            Set(ByVal Value As Parameter.CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
            Get
                Return myProtectCopyProgramList
            End Get
        End Property

        ''' <summary>Magnification Lock</summary>
        Public Property MagnificationLock() As String
            Set(ByVal Value As String)
                myMagnificationLock = Value
            End Set
            Get
                Return myMagnificationLock
            End Get
        End Property

        ''' <summary>Overlay Lock</summary>
        Public Property OverlayLock() As String
            Set(ByVal Value As String)
                myOverlayLock = Value
            End Set
            Get
                Return myOverlayLock
            End Get
        End Property

        ''' <summary>Address Lock</summary>
        Public Property AddressLock() As String
            Set(ByVal Value As String)
                ' This is stored as given with no validation. IsAddressLock reads the AddressLock_
                ' constants and otherwise needs "True", "False" or numeric text here.
                myAddressLock = Value
            End Set
            Get
                Return myAddressLock
            End Get
        End Property

        ''' <summary>DeleteJob Lock</summary>
        Public Property DeleteJobLock() As String
            Set(ByVal Value As String)
                myDeleteJobLock = Value
            End Set
            Get
                Return myDeleteJobLock
            End Get
        End Property

        ''' <summary>PriorityJobChange Lock</summary>
        Public Property PriorityJobChangeLock() As String
            Set(ByVal Value As String)
                myPriorityJobChangeLock = Value
            End Set
            Get
                Return myPriorityJobChangeLock
            End Get
        End Property

        ''' <summary>Direct Edit Address Lock</summary>
        Public Property DirectEditAddressLock() As String
            Set(ByVal Value As String)
                myDirectEditAddressLock = Value
            End Set
            Get
                Return myDirectEditAddressLock
            End Get
        End Property

        ''' <summary>Direct Edit Address Lock2</summary>
        Public Property DirectEditAddressLock2() As String
            Set(ByVal Value As String)
                myDirectEditAddressLock2 = Value
            End Set
            Get
                Return myDirectEditAddressLock2
            End Get
        End Property

        ''' <summary>from Address Lock</summary>
        Public Property FromAddressLock() As String
            Set(ByVal Value As String)
                myFromAddressLock = Value
            End Set
            Get
                Return myFromAddressLock
            End Get
        End Property

        ''' <summary>from Address Lock2</summary>
        Public Property FromAddressLock2() As String
            Set(ByVal Value As String)
                myFromAddressLock2 = Value
            End Set
            Get
                Return myFromAddressLock2
            End Get
        End Property

        ''' <summary>auth Data Register Lock</summary>
        Public Property AuthDataRegisterLock() As String
            Set(ByVal Value As String)
                myAuthDataRegisterLock = Value
            End Set
            Get
                Return myAuthDataRegisterLock
            End Get
        End Property

        ''' <summary>change Synchronized Track</summary>
        Public Property ChangeSynchronizedTrack() As String
            Set(ByVal Value As String)
                myChangeSynchronizedTrack = Value
            End Set
            Get
                Return myChangeSynchronizedTrack
            End Get
        End Property

        ''' <summary>program Function By User</summary>
        Public Property ProgramFunctionByUser() As String
            Set(ByVal Value As String)
                myProgramFunctionByUser = Value
            End Set
            Get
                Return myProgramFunctionByUser
            End Get
        End Property
#End Region

        '----------------------------------------------------------------------------
        ' Constractor and Destractor
        '----------------------------------------------------------------------------
#Region "Constractor and Destractor"
        ''' <summary>Initialize properties by default values</summary>
        ''' <remarks>Initialize properties by default values</remarks>
        Public Sub New()
        End Sub
#End Region

        '----------------------------------------------------------------------------
        ' Functions - Event
        '----------------------------------------------------------------------------
#Region "Functions - Event"

        '----------------------------------------------------------------------
        ' Function for the purpose in which the file is copied the inside data
        ' to other instances completely.
        '************************************************************************
        ''' <summary>File copy Instance return</summary>
        ''' <returns>COperationLevel class</returns>
        ''' <remarks>Newly created COperationLevel class status should be Copied the
        ''' inside data of this instance completely.<br/>
        ''' (Instance Copy not a Reference Copy)</remarks>
        '************************************************************************
        Public Function Copy() As COperationLevel
            ' Values are copied through the plain string properties, so no Boolean getter runs and
            ' empty lock fields stay "" in the clone.
            Dim objClone As New COperationLevel()
            With objClone

                ' EditFlag is copied even though Equals ignores it.
                .EditFlag = EditFlag
                ' The collection goes through its own Copy instead of sharing the reference held
                ' here. Strings are immutable, so plain assignment is enough for the rest.
                .ProtectCopyProgramList = ProtectCopyProgramList.Copy
                .MagnificationLock = MagnificationLock
                .OverlayLock = OverlayLock
                .AddressLock = AddressLock
                .DeleteJobLock = DeleteJobLock
                .PriorityJobChangeLock = PriorityJobChangeLock
                .DirectEditAddressLock = DirectEditAddressLock
                .DirectEditAddressLock2 = DirectEditAddressLock2
                .FromAddressLock = FromAddressLock
                .FromAddressLock2 = FromAddressLock2
                .AuthDataRegisterLock = AuthDataRegisterLock
                .ChangeSynchronizedTrack = ChangeSynchronizedTrack
                .ProgramFunctionByUser = ProgramFunctionByUser

            End With
            Return objClone
        End Function

        '----------------------------------------------------------------------
        ' Compare with other object
        '************************************************************************
        ''' <summary>objInfo compare with COperationLevel class</summary>
        ''' <param name="objInfo">COperationLevel class</param>
        ''' <returns>True:Same Instance <br/> False:difference Instance</returns>
        ''' <remarks>Compare with other object</remarks>
        '************************************************************************
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean

            ' objInfo must not be Nothing, or the first member access throws
            ' NullReferenceException. This is Overloads, not Overrides, so Object.Equals(Object),
            ' used by collections and by Object-typed callers, still compares references.
            With objInfo
                If Not (ProtectCopyProgramList.Equals(.ProtectCopyProgramList)) Then Return False
                ' Locks read through their Is... views compare as Booleans, so "" and "False" are
                ' equal. Each comparison runs the getters on both instances, which writes "False"
                ' into any empty lock field of either one.
                If Not (IsMagnificationLock.Equals(.IsMagnificationLock)) Then Return False
                If Not (IsOverlayLock.Equals(.IsOverlayLock)) Then Return False
                If Not (String.Equals(AddressLock, .AddressLock)) Then Return False
                If Not (IsDeleteJobLock.Equals(.IsDeleteJobLock)) Then Return False
                If Not (IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock)) Then Return False
                ' These members compare as raw text with ordinal, case-sensitive String.Equals, so
                ' "" and "Off" differ here. A member set to Nothing on this instance throws
                ' NullReferenceException.
                If Not (DirectEditAddressLock.Equals(.DirectEditAddressLock)) Then Return False
                If Not (DirectEditAddressLock2.Equals(.DirectEditAddressLock2)) Then Return False
                If Not (IsFromAddressLock.Equals(.IsFromAddressLock)) Then Return False
                If Not (FromAddressLock2.Equals(.FromAddressLock2)) Then Return False
                ' This is compared through its Boolean view: "", "Off" and any text other than
                ' exact "On" all count as False.
                If Not (IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock)) Then Return False
                ' This is a raw comparison, so an empty value differs from "Off" unless
                ' IsChangeSynchronizedTrack has already been read on that instance and written
                ' "Off" back.
                If Not (ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack)) Then Return False
                If Not (ProgramFunctionByUser.Equals(.ProgramFunctionByUser)) Then Return False
            End With

            ' EditFlag is not compared, so two instances that differ only in edit state are equal.
            Return True
        End Function
#End Region

#Region "For Setting "

#Region "Set/Get property corresponding to the value in containing as Nullable "
        '8.0対応
        ' 4) "PriorityJobChangeLock" changed to Boolean property.
        ''' <summary>Priority Job Change Lock</summary>
        <XmlIgnoreAttribute()> _
                Public Property IsPriorityJobChangeLock() As Boolean
            Get
                If StrComp(myPriorityJobChangeLock, Nothing) = 0 OrElse _
                   myPriorityJobChangeLock.Length = 0 Then
                    ' Reading this property rewrites an unset field. Visual Basic turns the
                    ' Boolean False into the text "False", so the stored PriorityJobChangeLock
                    ' string changes from "" to "False", and that text is what gets serialized
                    ' afterwards. The Is... views are XmlIgnore, so only the string properties
                    ' reach the XML.
                    myPriorityJobChangeLock = False
                End If
                ' CBool accepts the text "True" or "False", or numeric text where 0 means False.
                ' Any other stored text, such as "On", makes this getter throw
                ' InvalidCastException.
                Return CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its text, "True" or "False", which is the form the
                ' getter's CBool reads back.
                myPriorityJobChangeLock = value
            End Set
        End Property

        ' 3) "IsPriorityJobChangeLock_Permission" changed to bool property and reversed.
        ''' <summary>Priority Job Change Lock Permission</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If StrComp(myPriorityJobChangeLock, Nothing) = 0 OrElse _
                    myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = False
                End If
                ' This view shares the field with IsPriorityJobChangeLock and inverts it, so an
                ' unset lock reads True (permitted) and is also rewritten to "False".
                Return Not CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                ' This stores the inverse: granting permission (True) writes "False" into the lock
                ' field, and denying it writes "True".
                myPriorityJobChangeLock = Not value
            End Set
        End Property


        '8.0対応
        ' 4) "IsDeleteJobLock" changed to Boolean property.
        ''' <summary>Delete Job Lock</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                If StrComp(myDeleteJobLock, Nothing) = 0 OrElse _
                    myDeleteJobLock.Length = 0 Then
                    ' The write-back and CBool parsing work as in IsPriorityJobChangeLock, so
                    ' reading turns "" into "False".
                    myDeleteJobLock = False
                End If
                Return CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = value
            End Set
        End Property

        ' 3) IsDeleteJobLock_Permission" changed to bool property and reversed.
        ''' <summary>Delete Job Lock Permission</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If StrComp(myDeleteJobLock, Nothing) = 0 OrElse _
                    myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = False
                End If
                Return Not CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                ' This stores the inverse of the permission in the shared DeleteJobLock field.
                myDeleteJobLock = Not value
            End Set
        End Property


        '8.0対応
        ' 4) "IsAddressLock" changed to Boolean property.
        ''' <summary>Address Lock</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsAddressLock() As Boolean
            Get
                If StrComp(myAddressLock, Nothing) = 0 OrElse _
                   myAddressLock.Length = 0 Then
                    ' Reading turns "" into "False". Any non-Boolean text in AddressLock makes
                    ' CBool throw here.
                    myAddressLock = False
                End If
                If myAddressLock.Equals(AddressLock_Allow) Then Return False
                If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return CBool(myAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myAddressLock = value
            End Set
        End Property

        ' 3) IsAddressLock_Permission" changed to bool property and reversed.
        ''' <summary>Address Lock Permission</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If StrComp(myAddressLock, Nothing) = 0 OrElse _
                    myAddressLock.Length = 0 Then
                    myAddressLock = False
                End If
                Return Not IsAddressLock
            End Get
            Set(ByVal value As Boolean)
                ' This stores the inverse of the permission in the shared AddressLock field.
                myAddressLock = Not value
            End Set
        End Property


        '8.0対応
        ' 4) "IsMagnificationLock" changed to Boolean property.
        ''' <summary>copy Magnification Lock</summary>
        <XmlIgnoreAttribute()> _
                Public Property IsMagnificationLock() As Boolean
            Get
                If StrComp(myMagnificationLock, Nothing) = 0 OrElse _
                    myMagnificationLock.Length = 0 Then
                    ' Reading turns "" into "False" in the MagnificationLock field.
                    myMagnificationLock = False
                End If
                Return CBool(myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = value
            End Set
        End Property

        ' 3) "IsMagnificationLock_Permission" changed to bool property and reversed.
        ''' <summary>copy Magnification Lock Permission</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If StrComp(myMagnificationLock, Nothing) = 0 OrElse _
            myMagnificationLock.Length = 0 Then
                    myMagnificationLock = False
                End If
                Return Not CBool(myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                ' This stores the inverse of the permission in the shared MagnificationLock field.
                myMagnificationLock = Not value
            End Set
        End Property


        '8.0対応
        ' 4) "IsFromAddressLock" changed to Boolean property.
        ''' <summary>From Address Lock</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If StrComp(myFromAddressLock, Nothing) = 0 OrElse _
            myFromAddressLock.Length = 0 Then
                    ' Reading turns "" into "False" in the FromAddressLock field.
                    myFromAddressLock = False
                End If
                Return CBool(myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = value
            End Set
        End Property

        ' 3) "IsFromAddressLock_Permission" changed to bool property and reversed.
        ''' <summary>
        ''' From Address Lock Permission
        ''' </summary>
        ''' <value>if Value Is True, Value Is Set "False"</value>
        ''' <remarks>can't change the op-panel setting</remarks>
        <XmlIgnoreAttribute()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If StrComp(myFromAddressLock, Nothing) = 0 OrElse _
                    myFromAddressLock.Length = 0 Then
                    myFromAddressLock = False
                End If
                Return Not CBool(myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                ' Permission True stores "False", meaning not locked.
                myFromAddressLock = Not value
            End Set
        End Property


        '8.0対応
        ' 4) "IsOverlayLock" changed to Boolean property.
        ''' <summary>copy Overlay Lock</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If StrComp(myOverlayLock, Nothing) = 0 OrElse _
                    myOverlayLock.Length = 0 Then
                    ' Reading turns "" into "False" in the OverlayLock field.
                    myOverlayLock = False
                End If
                Return CBool(myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = value
            End Set
        End Property

        ' 3) "IsOverlayLock_Permission" changed to bool property and reversed.
        ''' <summary>copy Overlay Lock Permission</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If StrComp(myOverlayLock, Nothing) = 0 OrElse _
                    myOverlayLock.Length = 0 Then
                    myOverlayLock = False
                End If
                Return Not CBool(myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                ' This stores the inverse of the permission in the shared OverlayLock field.
                myOverlayLock = Not value
            End Set
        End Property


        ''' <summary>Edit Flag</summary>
        ''' <remarks>Set EditFlag Property by otherwise</remarks>
        <XmlIgnoreAttribute()> _
        Public Property EditFlag() As EEditFlag
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
            Get
                Return myEditFlag
            End Get
        End Property

        ''' <summary>check COperationLevel's EditFlag is Error</summary>
        ''' <returns>true: EditFlag is Error / false: other</returns>
        ''' <remarks>Return true if myEditFlag is Error</remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' Both CheckError and SetError count as errors. Edited, the default Registered and
                ' any other value return False.
                Case EEditFlag.CheckError, EEditFlag.SetError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>check COperationLevel's EditFlag is Edited</summary>
        ''' <returns>true: EditFlag is Edited / false: other</returns>
        ''' <remarks>Return true if myEditFlag is Edited</remarks>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Only Edited returns True. The default Registered and the error states return
                ' False.
                Case EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>auth Data Register Lock</summary>
        ''' <value>If you want to set "Allow", you set False,<br/>If you want to set "Lock", you set True.</value>
        ''' <returns>If this property value is False, it means "Allow". True means "Lock".</returns>
        <XmlIgnoreAttribute()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the CBool-based locks, this field holds "On"/"Off". Empty text reads as
                ' False (Allow) without being written back, so reading leaves the field unchanged.
                If StrComp(myAuthDataRegisterLock, Nothing) = 0 OrElse _
                    myAuthDataRegisterLock.Length = 0 Then
                    'If data is not set, return false(Allow).
                    Return False
                Else
                    ' The match is exact and case-sensitive: "on", "True" or any other text reads
                    ' as False (Allow).
                    If myAuthDataRegisterLock.Equals("On") Then
                        'If data is set as "On", return true(Lock).
                        Return True
                    Else
                        'If data is   set   as  "Off", return false(Allow).
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                ' A set always stores "On" or "Off", never "", so after any assignment the value
                ' no longer counts as unset.
                If value = True Then
                    'When value is true, set "On".
                    myAuthDataRegisterLock = "On"
                Else
                    'When value is false, set "Off".
                    myAuthDataRegisterLock = "Off"
                End If
            End Set
        End Property

        ''' <summary>change Synchronized Track</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                Dim ret As Boolean
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    ' Unlike IsAuthDataRegisterLock, an empty value is written back as "Off", so
                    ' reading this property changes the raw ChangeSynchronizedTrack text that
                    ' Equals compares.
                    myChangeSynchronizedTrack = "Off"
                End If
                ' The match is case-sensitive; only exact "On" reads True.
                If myChangeSynchronizedTrack.Equals("On") Then
                    ret = True
                Else
                    ' "Off" or other
                    ret = False
                End If
                Return ret
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myChangeSynchronizedTrack = "On"
                Else
                    myChangeSynchronizedTrack = "Off"
                End If
            End Set
        End Property

        ''' <summary>program Function By User</summary>
        <XmlIgnoreAttribute()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                Dim ret As Boolean
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    ' An empty value is written back as "Off", so reading this property changes
                    ' the raw ProgramFunctionByUser text that Equals compares.
                    myProgramFunctionByUser = "Off"
                End If
                ' The match is case-sensitive; only exact "On" reads True.
                If myProgramFunctionByUser.Equals("On") Then
                    ret = True
                Else
                    ' "Off" or other
                    ret = False
                End If
                Return ret
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myProgramFunctionByUser = "On"
                Else
                    myProgramFunctionByUser = "Off"
                End If
            End Set
        End Property
#End Region

#End Region

    End Class
End Namespace
