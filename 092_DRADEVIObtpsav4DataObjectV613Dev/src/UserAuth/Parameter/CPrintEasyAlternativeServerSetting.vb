' Holds an alternative-server setting that is serialized to XML as a text On/Off switch plus a
' detail object, and carries an edit-state flag that stays out of the XML. The Boolean IsEnable
' property reads and writes that same text field. Copy duplicates the setting along with its edit
' flag. Equals compares only the serialized content. IsError and IsEdited classify the current
' edit flag.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    <XmlType(TypeName:="PrintEasyAlternativeServerSetting")> _
    Public Class CPrintEasyAlternativeServerSetting

#Region "Field(Constant)"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Field"

        Private myEnable As String
        Private myDetail As CPrintEasyAlternativeServerSettingDetail
        Private myEditFlag As EEditFlag

#End Region

#Region "Constructor"

        Public Sub New()
            ' New instances start disabled, with a fresh detail object and the NotRegistered flag,
            ' so Copy and Equals can call members of Detail right away.
            myEnable = COMMON_OFF
            myDetail = New CPrintEasyAlternativeServerSettingDetail
            myEditFlag = EEditFlag.NotRegistered
        End Sub

#End Region

#Region "Properties"

#Region "Serialize Property"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Detail() As CPrintEasyAlternativeServerSettingDetail
            Get
                Return myDetail
            End Get
            Set(ByVal Value As CPrintEasyAlternativeServerSettingDetail)
                myDetail = Value
            End Set
        End Property

#End Region

#Region "Method"

        Public Function Copy() As CPrintEasyAlternativeServerSetting

            Dim oClone As New CPrintEasyAlternativeServerSetting

            With oClone
                .Enable = Me.Enable
                ' The detail goes through its own Copy rather than having its reference assigned,
                ' and the edit flag is carried over even though it is not serialized.
                .Detail = Me.Detail.Copy
                .EditFlag = Me.EditFlag
            End With

            Return oClone

        End Function

        ''' <summary>
        ''' Only Enable and Detail are compared, so settings that differ only in EditFlag count as
        ''' equal. The text comparison is case-sensitive, so "on" and "On" differ here although
        ''' IsEnable treats them alike.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSetting) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Detail.Equals(.Detail) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

#Region "[Common]"

        ''' <summary>
        ''' Alternative Serverの有効・無効状態
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' The comparison ignores case, so "on" or "ON" gives True, while null, empty,
                ' "Off" or any other text gives False.
                If Not String.IsNullOrEmpty(myEnable) AndAlso myEnable.ToUpper().Equals(COMMON_ON.ToUpper()) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)

                ' The setter always stores the exact constant text, so the serialized Enable value
                ' comes out as "On" or "Off".
                If value Then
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

            ' Both error states count as errors, and every other flag value returns False.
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

            ' Only Modified counts as edited, so NotRegistered and the error states return False.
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
