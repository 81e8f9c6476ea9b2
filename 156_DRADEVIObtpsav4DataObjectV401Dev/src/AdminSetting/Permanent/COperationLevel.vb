' Holds operation lock settings: a collection of protected copy programs plus seven lock flags
' kept as text. Six of those flags also have two XmlIgnore Boolean views, a direct one and an
' inverted _Permission one. The Boolean getters turn an empty or Nothing field into "False" by
' writing it back, so reading them changes the stored text. Copy duplicates the list through its
' own Copy and carries the strings and EditFlag across. Equals compares through the Boolean views,
' so empty and "False" count as equal, and it leaves EditFlag out; IsError and IsEdited classify
' EditFlag.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace AdminSetting.Permanent
    '/---------------------------------------------------------------------------/
    '/ <summary>
    '/ COperationLevel Class
    '/ </summary>
    '/---------------------------------------------------------------------------/
    Public Class COperationLevel
        '/----- Private -----'

#Region " Enum "
#End Region

#Region " Constant "
#End Region

#Region " Property "

        ''' <summary>
        ''' Created by the initializer so Copy and Equals can call into it on a fresh object. The
        ''' setter replaces the whole collection rather than merging into it.
        ''' </summary>
        Private myProtectCopyProgramList As New Parameter.CProtectCopyProgramCollection
        Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
            '/----- get -----/
            Get
                Return myProtectCopyProgramList
            End Get
            '/----- set -----/
            Set(ByVal value As Parameter.CProtectCopyProgramCollection)

                myProtectCopyProgramList = value

            End Set
        End Property


        ''' <summary>
        ''' Raw text behind IsMagnificationLock and its _Permission view. It starts empty, which
        ''' those getters read as False and then overwrite with "False".
        ''' </summary>
        Private myMagnificationLock As String = ""      'CEnumDefine.COMMON_TRUE / CEnumDefine.COMMON_FALSE
        Public Property MagnificationLock() As String
            '/----- get -----/
            Get
                Return myMagnificationLock
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myMagnificationLock = value

            End Set
        End Property


        ''' <summary>
        ''' Raw text behind IsOverlayLock and IsOverlayLock_Permission, normalised the same way when
        ''' first read.
        ''' </summary>
        Private myOverlayLock As String = ""            'CEnumDefine.COMMON_TRUE / CEnumDefine.COMMON_FALSE
        Public Property OverlayLock() As String
            '/----- get -----/
            Get
                Return myOverlayLock
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myOverlayLock = value

            End Set
        End Property


        ''' <summary>
        ''' Raw text behind IsAddressLock and IsAddressLock_Permission.
        ''' </summary>
        Private myAddressLock As String = ""            'CEnumDefine.COMMON_TRUE / CEnumDefine.COMMON_FALSE
        Public Property AddressLock() As String
            '/----- get -----/
            Get
                Return myAddressLock
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myAddressLock = value

            End Set
        End Property


        ''' <summary>
        ''' Raw text behind IsDeleteJobLock and IsDeleteJobLock_Permission.
        ''' </summary>
        Private myDeleteJobLock As String = ""          'CEnumDefine.COMMON_TRUE / CEnumDefine.COMMON_FALSE
        Public Property DeleteJobLock() As String
            '/----- get -----/
            Get
                Return myDeleteJobLock
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myDeleteJobLock = value

            End Set
        End Property


        ''' <summary>
        ''' Raw text behind IsPriorityJobChangeLock and IsPriorityJobChangeLock_Permission.
        ''' </summary>
        Private myPriorityJobChangeLock As String = ""  'CEnumDefine.COMMON_TRUE / CEnumDefine.COMMON_FALSE
        Public Property PriorityJobChangeLock() As String
            '/----- get -----/
            Get
                Return myPriorityJobChangeLock
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myPriorityJobChangeLock = value

            End Set
        End Property

        ''' <summary>
        ''' Unlike the other lock strings, this one has no Boolean view in this class and is
        ''' compared as raw text. An empty value and "False" therefore differ here.
        ''' </summary>
        Private myDirectEditAddressLock As String = ""  'CEnumDefine.COMMON_TRUE / CEnumDefine.COMMON_FALSE
        Public Property DirectEditAddressLock() As String
            '/----- get -----/
            Get
                Return myDirectEditAddressLock
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myDirectEditAddressLock = value

            End Set
        End Property


        ''' <summary>
        ''' Raw text behind IsFromAddressLock and IsFromAddressLock_Permission.
        ''' </summary>
        Private myFromAddressLock As String = ""        'CEnumDefine.COMMON_TRUE / CEnumDefine.COMMON_FALSE
        Public Property FromAddressLock() As String
            '/----- get -----/
            Get
                Return myFromAddressLock
            End Get
            '/----- set -----/
            Set(ByVal value As String)

                myFromAddressLock = value

            End Set
        End Property


#End Region

#Region " Constructor "

#End Region

#Region " Public Function "
        '/----------------------------------------------------------------------------------/
        '/ <summary>
        '/ Copy an object.
        '/ </summary>
        '/ <returns>COperationLevel Instance</returns>
        '/----------------------------------------------------------------------------------/
        Public Function Copy() As COperationLevel
            '/----- Local Instance -----/
            Dim objinfo As New COperationLevel

            ' EditFlag is carried over so the duplicate keeps the same edit or error state, even
            ' though Equals never looks at it.
            With objinfo
                .EditFlag = Me.EditFlag
                ' Only the program list goes through its own Copy. The lock values are .NET
                ' strings, which are immutable, so sharing references lets neither object change
                ' the other's text.
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
                .MagnificationLock = Me.MagnificationLock
                .OverlayLock = Me.OverlayLock
                .AddressLock = Me.AddressLock
                .DeleteJobLock = Me.DeleteJobLock
                .PriorityJobChangeLock = Me.PriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .FromAddressLock = Me.FromAddressLock
            End With
            Return objinfo

        End Function

        ''' <summary>
        ''' The lock flags are compared as Booleans through the Is getters, so "" on one side and
        ''' "False" on the other match. Each getter call also writes "False" into an empty field on
        ''' both objects. A stored text that CBool cannot convert, such as "abc", makes the
        ''' comparison throw InvalidCastException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
            '/----- Local Instance -----/
            Dim info As COperationLevel
            ' objInfo must not be Nothing, since its members are read inside the With block. The
            ' chain returns False at the first mismatch in the order list, magnification, overlay,
            ' address, delete job, priority job, direct edit, from address.
            info = objInfo

            '/----- Compare Property -----/
            With info
                If (Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList)) Then
                    Return False
                ElseIf (Not Me.IsMagnificationLock.Equals(.IsMagnificationLock)) Then
                    Return False
                ElseIf (Not Me.IsOverlayLock.Equals(.IsOverlayLock)) Then
                    Return False
                ElseIf (Not Me.IsAddressLock.Equals(.IsAddressLock)) Then
                    Return False
                ElseIf (Not Me.IsDeleteJobLock.Equals(.IsDeleteJobLock)) Then
                    Return False
                ElseIf (Not Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock)) Then
                    Return False
                ElseIf (Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock)) Then
                    Return False
                ElseIf (Not Me.IsFromAddressLock.Equals(.IsFromAddressLock)) Then
                    Return False
                End If
            End With
            info = Nothing
            ' Reached only after all eight members match. EditFlag never affects the result.
            Return True
        End Function

#End Region

#Region " Protected Function "
#End Region

#Region " Private Function "
#End Region

#Region " XML Property "

        ''' <summary>
        ''' XmlIgnore keeps these Boolean views out of XmlSerializer output. Only the string fields
        ''' are written to XML, and both views are recomputed from them on read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            '/----- get -----/
            Get
                ' In VB, a string compared with Nothing is equal when it is empty or Nothing, and
                ' OrElse skips Length when the field is Nothing. Both cases therefore become
                ' "False"; for example, "" reads as False and the field is left holding "False".
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                ' CBool accepts "True" or "False" in any letter case. Other text throws
                ' InvalidCastException.
                Return CBool(myPriorityJobChangeLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                ' CStr(True) stores "True" and CStr(False) stores "False", the same texts the
                ' getter expects.
                myPriorityJobChangeLock = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Inverted view of the same field: True here means the lock is off. It holds no state of
        ''' its own.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            '/----- get -----/
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                ' A field of "True" (locked) returns False here, and an empty field, normalised to
                ' "False", returns True.
                Return Not CBool(myPriorityJobChangeLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                ' Setting True stores "False", so the direct view then reads False.
                myPriorityJobChangeLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' Same normalise-then-convert pattern as IsPriorityJobChangeLock, applied to the
        ''' delete-job lock text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            '/----- get -----/
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return CBool(myDeleteJobLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myDeleteJobLock = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsDeleteJobLock over the same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            '/----- get -----/
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return Not CBool(myDeleteJobLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myDeleteJobLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern over the address lock text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            '/----- get -----/
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                Return CBool(myAddressLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myAddressLock = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsAddressLock; setting True stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            '/----- get -----/
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                Return Not CBool(myAddressLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myAddressLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern over the magnification lock text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            '/----- get -----/
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                Return CBool(myMagnificationLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myMagnificationLock = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsMagnificationLock over the same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            '/----- get -----/
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                Return Not CBool(myMagnificationLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myMagnificationLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern over the from-address lock text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            '/----- get -----/
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return CBool(myFromAddressLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myFromAddressLock = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsFromAddressLock over the same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            '/----- get -----/
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return Not CBool(myFromAddressLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myFromAddressLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern over the overlay lock text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            '/----- get -----/
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return CBool(myOverlayLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myOverlayLock = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsOverlayLock; setting True stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            '/----- get -----/
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return Not CBool(myOverlayLock)
            End Get
            '/----- set -----/
            Set(ByVal value As Boolean)
                myOverlayLock = CStr(Not value)
            End Set
        End Property


        ''' <summary>
        ''' Defaults to Registered. Because it is XmlIgnore, an instance created by XmlSerializer
        ''' starts at Registered whatever the value was when it was written.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        <XmlIgnore()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            '/----- get -----/
            Get
                Return myEditFlag
            End Get
            '/----- set -----/
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Both OnError and OnErrorDuplicate count as errors. Every other flag, Modified included,
        ''' returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only Modified counts as edited. OnError, OnErrorDuplicate and Registered all return
        ''' False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

    End Class
End Namespace
