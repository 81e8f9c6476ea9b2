' Holds an authentication option for XML serialization: an On/Off switch kept as text, a nested
' CDomainSetting and an in-memory edit state. The constructor starts it as Off, with a new
' CDomainSetting and NotRegistered. Copy and Equals walk the same members, but Equals leaves the
' edit state out. IsEnable is a Boolean view over the same text field that Enable exposes, and
' IsError and IsEdited read the edit state.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlTypeAttribute(TypeName:="StrengthenAuthSetting")> _
    Public Class CStrengthenAuthSetting

#Region " Constant "
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"
#End Region

        Private myEnable As String
        Private myDomainSetting As CDomainSetting

        ''' <summary>
        ''' EditFlag is marked XmlIgnore below, so it is never serialized. A deserialized instance
        ''' keeps the NotRegistered value set by the constructor.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        Public Sub New()
            myEnable = FUNC_COMMON_OFF
            myDomainSetting = New CDomainSetting
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub

        Public Function Copy() As CStrengthenAuthSetting
            Dim objInfo As New CStrengthenAuthSetting
            With objInfo
                .Enable = Enable
                ' DomainSetting comes from its own Copy method rather than being assigned as the
                ' same reference.
                .DomainSetting = DomainSetting.Copy()
                .EditFlag = EditFlag
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equality rests on Enable, compared ordinally and case-sensitively, and on DomainSetting.
        ''' EditFlag is not compared. objInfo must not be Nothing, and neither may this instance's
        ''' Enable or DomainSetting, since members are called on them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStrengthenAuthSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DomainSetting.Equals(.DomainSetting) Then Return False
            End With
            Return True
        End Function

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        <XmlElement("DomainSetting")> _
        Public Property DomainSetting() As CDomainSetting
            Get
                Return myDomainSetting
            End Get
            Set(ByVal Value As CDomainSetting)
                myDomainSetting = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or an empty string reads as disabled. The test ignores case, so "on" or
                ' "ON" gives True, while any other text, such as "Yes", gives False.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False
                If myEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = FUNC_COMMON_ON
                Else
                    myEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' OnError and OnErrorDuplicate both count as errors. NotRegistered, the constructor
        ''' default, gives False here and in IsEdited.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

    End Class
End Namespace
