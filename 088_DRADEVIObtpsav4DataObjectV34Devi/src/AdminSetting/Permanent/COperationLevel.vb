' Holds the permanent operation lock settings: one collection of protected copy programs and seven
' lock values kept as strings. All fields start non-Nothing, the collection as a new instance and
' the strings as empty, so Copy and Equals work on a freshly created object. Copy and the Equals
' overload both handle the collection first and then the seven locks in declaration order. A new
' lock therefore has to be added to the fields, the properties, Copy and Equals together.
Namespace AdminSetting.Permanent
    Public Class COperationLevel

#Region "#Private Field Area"

        ''' <summary>
        ''' The only member that is not a string. Copy and Equals call its own methods, so it must
        ''' not be set to Nothing.
        ''' </summary>
        Private myProtectCopyProgramList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
        ''' <summary>
        ''' Lock values are kept as text without parsing, so only an exact character match counts as
        ''' the same setting.
        ''' </summary>
        Private myMagnificationLock As String = ""
        Private myOverlayLock As String = ""
        Private myAddressLock As String = ""
        Private myDeleteJobLock As String = ""
        Private myPriorityJobChangeLock As String = ""
        Private myDirectEditAddressLock As String = ""
        Private myFromAddressLock As String = ""


#End Region

#Region "#Property Area"

        ''' <summary>
        ''' The setter stores the given collection reference directly, so changes the caller later
        ''' makes to that collection show through this property.
        ''' </summary>
        Public Property ProtectCopyProgramList() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
        End Property

        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal Value As String)
                myMagnificationLock = Value
            End Set
        End Property

        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal Value As String)
                myOverlayLock = Value
            End Set
        End Property

        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal Value As String)
                myAddressLock = Value
            End Set
        End Property


        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal Value As String)
                myDeleteJobLock = Value
            End Set
        End Property

        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal Value As String)
                myPriorityJobChangeLock = Value
            End Set
        End Property

        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock = Value
            End Set
        End Property

        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal Value As String)
                myFromAddressLock = Value
            End Set
        End Property

#End Region

#Region "#Function Area"

        ''' <summary>
        ''' Strings are assigned as they are, which is enough since .NET strings are immutable; the
        ''' collection is taken from its own Copy method.
        ''' </summary>
        Public Function Copy() As COperationLevel
            Dim objTarget As New COperationLevel()
            With objTarget


                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
                .MagnificationLock = Me.MagnificationLock
                .OverlayLock = Me.OverlayLock
                .AddressLock = Me.AddressLock
                .DeleteJobLock = Me.DeleteJobLock
                .PriorityJobChangeLock = Me.PriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .FromAddressLock = Me.FromAddressLock

            End With

            Return objTarget
        End Function

        ''' <summary>
        ''' An overload for COperationLevel, not an override of Object.Equals. objInfo must not be
        ''' Nothing, since its properties are read directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean

            ' The collection is compared first, so two objects whose program lists differ return
            ' False before any lock value is checked.
            With objInfo

                If Not (Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList)) Then
                    Return False
                End If

                ' String.Equals here is ordinal and case-sensitive, so "a" and "A" are different
                ' lock values.
                If Not (Me.MagnificationLock.Equals(.MagnificationLock)) Then
                    Return False
                End If

                If Not (Me.OverlayLock.Equals(.OverlayLock)) Then
                    Return False
                End If
                If Not (Me.AddressLock.Equals(.AddressLock)) Then
                    Return False
                End If
                If Not (Me.DeleteJobLock.Equals(.DeleteJobLock)) Then
                    Return False
                End If
                If Not (Me.PriorityJobChangeLock.Equals(.PriorityJobChangeLock)) Then
                    Return False
                End If
                If Not (Me.DirectEditAddressLock.Equals(.DirectEditAddressLock)) Then
                    Return False
                End If
                If Not (Me.FromAddressLock.Equals(.FromAddressLock)) Then
                    Return False
                End If

            End With
            ' True only when the collection and all seven lock values matched.
            Return True
        End Function

#End Region


    End Class
End Namespace
