' Top-level settings object, serialized as a PrintEasyAuthentication XML element, that combines an
' "On"/"Off" enable flag, a main server setting, an alternative server setting and an edit-state
' flag. The enable flag and both server settings go through XmlSerializer. EditFlag is
' XmlIgnore'd, so a deserialized instance always has NotRegistered from the constructor. Copy and
' Equals delegate to the nested objects' own Copy and Equals. Equals leaves EditFlag out, so two
' objects in different edit states can compare equal.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    <XmlType(TypeName:="PrintEasyAuthentication")> _
    Public Class CPrintEasyAuthentication
        
#Region "Field"

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' This is stored as "On"/"Off" text; IsEnable is the Boolean view and treats null or empty
        ''' as "Off".
        ''' </summary>
        Private myEnable As String
        Private myServerSetting As CPrintEasyAuthServerSetting
        Private myAlterNativeServerSetting As CPrintEasyAlternativeServerSetting
        ''' <summary>
        ''' This is neither serialized nor part of Equals; IsError and IsEdited read it.
        ''' </summary>
        Private myEditFlag As EEditFlag

#End Region

#Region "Constructor"
        ''' <summary>
        ''' The defaults leave authentication off and the flag at NotRegistered until a caller
        ''' changes them.
        ''' </summary>
        Public Sub New()
            myEnable = COMMON_OFF
            myServerSetting = New CPrintEasyAuthServerSetting
            myEditFlag = EEditFlag.NotRegistered
            myAlterNativeServerSetting = New CPrintEasyAlternativeServerSetting
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Unlike Equals, this copies EditFlag. The nested settings go through their own Copy,
        ''' which throws if either was set to Nothing.
        ''' </summary>
        Public Function Copy() As CPrintEasyAuthentication

            Dim oClone As New CPrintEasyAuthentication

            With oClone
                .Enable = Me.Enable
                .ServerSetting = Me.ServerSetting.Copy
                .EditFlag = Me.EditFlag
                .AlternativeServerSetting = Me.AlternativeServerSetting.Copy
            End With

            Return oClone

        End Function

        ''' <summary>
        ''' This overloads rather than overrides Object.Equals. It compares Enable ordinally, defers
        ''' to the nested objects and ignores EditFlag.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean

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
            End With

            Return True

        End Function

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

        ''' <summary>
        ''' The setting is serialized as a ServerSetting element, the same name XmlSerializer would
        ''' use by default.
        ''' </summary>
        <XmlElement(ElementName:="ServerSetting")> _
        Public Property ServerSetting() As CPrintEasyAuthServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CPrintEasyAuthServerSetting)
                myServerSetting = value
            End Set
        End Property

        Public Property AlternativeServerSetting() As CPrintEasyAlternativeServerSetting
            Get
                Return myAlterNativeServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAlternativeServerSetting)
                myAlterNativeServerSetting = Value
            End Set
        End Property

#Region "[Common]"

        ''' <summary>
        ''' 設定データの有効・無効状態
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading normalizes an empty or null Enable to "Off" in the field.
                If String.IsNullOrEmpty(myEnable) = True Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 設定データ編集状態フラグ
        ''' </summary>
        <XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 設定データがエラーか否か
        ''' </summary>
        Public Function IsError() As Boolean

            ' Both error states count; every other flag, including NotRegistered and Modified,
            ' returns False.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select

            Return False

        End Function

        ''' <summary>
        ''' 設定データが編集されたか否か
        ''' </summary>
        Public Function IsEdited() As Boolean

            ' Only Modified counts. OnError and OnErrorDuplicate return False here, so this check
            ' and IsError never both return True.
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
            End Select

            Return False

        End Function

#End Region

#End Region

    End Class
End Namespace
