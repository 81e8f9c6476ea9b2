' Describes an authentication data search setup serialized as AuthDataSearch: an On/Off switch,
' search server settings, an alternative server setting and a card information write setting. The
' constructor fills every part, so a new instance starts Off, with three fresh sub-objects and an
' edit state of NotRegistered. Copy and Equals delegate to each sub-object's own Copy and Equals.
' The edit state is not serialized; Copy carries it over but Equals ignores it, and IsError and
' IsEdited classify it.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    <XmlType(TypeName:="AuthDataSearch")>
    Public Class CAuthDataSearch

        ''' <summary>
        ''' Stored as text for XML. IsEnable interprets it, and only "On" in any letter case counts
        ''' as enabled.
        ''' </summary>
        Private myEnable As String
        Private myServerSetting As CAuthDataSearchServerSetting
        Private myAlternativeServerSetting As CLdapIcAlternativeServerSetting
        Private myCardInformationWriteSetting As CCardInformationWriteSetting
        ''' <summary>
        ''' Because XmlIgnore sits on EditFlag, this state never reaches XML, and a reloaded
        ''' instance keeps the constructor's NotRegistered.
        ''' </summary>
        Private myEditFlag As EEditFlag

        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        <XmlElement(ElementName:="ServerSetting")> _
        Public Property ServerSetting() As CAuthDataSearchServerSetting
            Get
                Return Me.myServerSetting
            End Get
            Set(ByVal Value As CAuthDataSearchServerSetting)
                Me.myServerSetting = Value
            End Set
        End Property

        Public Property AlternativeServerSetting() As CLdapIcAlternativeServerSetting
            Get
                Return Me.myAlternativeServerSetting
            End Get
            Set(ByVal Value As CLdapIcAlternativeServerSetting)
                Me.myAlternativeServerSetting = Value
            End Set
        End Property

        Public Property CardInformationWriteSetting() As CCardInformationWriteSetting
            Get
                Return Me.myCardInformationWriteSetting
            End Get
            Set(ByVal Value As CCardInformationWriteSetting)
                Me.myCardInformationWriteSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer builds through this parameterless constructor and assigns only the
        ''' elements present in the input. Sub-objects created here therefore remain when their
        ''' elements are absent, and Copy and Equals rely on them being non-Nothing.
        ''' </summary>
        Public Sub New()
            Me.myEnable = FUNC_COMMON_OFF
            Me.myServerSetting = New CAuthDataSearchServerSetting()
            Me.myEditFlag = EEditFlag.NotRegistered
            Me.myAlternativeServerSetting = New CLdapIcAlternativeServerSetting()
            Me.myCardInformationWriteSetting = New CCardInformationWriteSetting()
        End Sub

        ''' <summary>
        ''' Each sub-object goes through its own Copy call, while Enable and EditFlag are assigned
        ''' directly. If any of the three sub-objects is Nothing, this throws.
        ''' </summary>
        Public Function Copy() As CAuthDataSearch
            Dim objNewInstance As New CAuthDataSearch()
            With objNewInstance
                .Enable = Me.Enable
                .ServerSetting = Me.ServerSetting.Copy()
                .EditFlag = Me.EditFlag
                .AlternativeServerSetting = Me.AlternativeServerSetting.Copy()
                .CardInformationWriteSetting = Me.CardInformationWriteSetting.Copy()
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Compares Enable by ordinal text, so "On" and "ON" differ here even though IsEnable
        ''' treats both as enabled. It then defers to each sub-object's Equals and stops at the
        ''' first mismatch. EditFlag is not compared.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthDataSearch) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.ServerSetting.Equals(.ServerSetting) = False Then
                    Return False
                End If
                If Me.AlternativeServerSetting.Equals(.AlternativeServerSetting) = False Then
                    Return False
                End If
                If Me.CardInformationWriteSetting.Equals(.CardInformationWriteSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty text counts as disabled. After this check, "Off" and any text
                ' other than "On" also give False.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If
                If myEnable.ToUpper().Equals(FUNC_COMMON_ON.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the exact constants, so two instances set through this property compare
                ' equal under Equals whatever spelling they held before.
                If value = True Then
                    Me.myEnable = FUNC_COMMON_ON
                Else
                    Me.myEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' OnError and OnErrorDuplicate both return True. Every other flag, including Modified,
        ''' returns False.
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
        ''' Only Modified counts as edited. NotRegistered and both error states return False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
            End Select
            Return False
        End Function
    End Class
End Namespace
