' Holds an on/off switch and a domain setting for strengthened authentication, plus an edit state.
' Enable is stored as "On"/"Off" text and exposed as a Boolean through IsEnable. The edit state is
' left out of XML and out of Equals, but Copy carries it and IsError and IsEdited read it.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine


Namespace UserAuth.Parameter
    <XmlType("StrengthenAuthSetting")> _
    Public Class CStrengthenAuthSetting

#Region "Field"
        Private myEnable As String
        Private myDomainSetting As CDomainSetting
        ''' <summary>
        ''' Because EditFlag is marked XmlIgnore, an instance read from XML keeps the constructor's
        ''' NotRegistered.
        ''' </summary>
        Private myEditFlag As EEditFlag
#End Region

#Region "Consts"
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"
#End Region

#Region "Constructor"
        Public Sub New()

            myEnable = FUNC_COMMON_OFF
            myDomainSetting = New CDomainSetting()
            myEditFlag = EEditFlag.NotRegistered

        End Sub
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        <XmlElement("DomainSetting")> _
        Public Property DomainSetting() As CDomainSetting
            Get
                Return myDomainSetting
            End Get
            Set(ByVal value As CDomainSetting)
                myDomainSetting = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' DomainSetting is cloned through its own Copy, so the two instances share no mutable
        ''' state.
        ''' </summary>
        Public Function Copy() As CStrengthenAuthSetting
            Dim Target As New CStrengthenAuthSetting

            With Target
                .Enable = Me.Enable
                .DomainSetting = Me.DomainSetting.Copy()
                .EditFlag = Me.EditFlag
            End With

            Return Target

        End Function

        ''' <summary>
        ''' Enable is compared case-sensitively here, so "on" and "On" differ even though IsEnable
        ''' treats them alike. EditFlag is not compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStrengthenAuthSetting) As Boolean

            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.DomainSetting.Equals(.DomainSetting) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' Reads the text without regard to case and never writes back. Nothing or "" gives False,
        ''' and "on" gives True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Return False
                End If

                If Me.myEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = FUNC_COMMON_ON
                Else
                    Me.myEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True for OnError or OnErrorDuplicate, which are reached through the field's enum
        ''' type.
        ''' </summary>
        Public Function IsError() As Boolean

            Select Case myEditFlag
                Case myEditFlag.OnError
                    Return True
                Case myEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Only Modified counts as edited here. No other flag does.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region

    End Class
End Namespace
