' Keeps the Bonjour settings of a device as strings for XML serialization, plus two Boolean views
' over the same backing fields that XmlSerializer skips. Enable is stored as "True"/"False" text
' and converted with CBool/CStr. WideAreaBonjourSetting uses the On/Off constants instead. Copy
' and Equals cover the three string properties only.
Option Explicit On
Option Strict On
Namespace AdminSetting.Network
    ''' <summary>
    ''' Bonjour
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour

#Region "Const"
        Public Const Common_Off As String = "Off"
        Public Const Common_On As String = "On"

#End Region

#Region "Property"
        ''' <summary>
        ''' Bonjour 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks>Enable/Disable</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' The default "False" lets IsEnable read a new instance without error. CBool accepts only
        ''' text such as "True", "False" or a number, so any other string stored here makes IsEnable
        ''' throw InvalidCastException.
        ''' </summary>
        Dim myEnable As String = "False"

        ''' <summary>
        ''' Bonjourサービス名称
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property BonjourName() As String
            Get
                Return Me.myBonjourName
            End Get
            Set(ByVal value As String)
                Me.myBonjourName = value
            End Set
        End Property
        Dim myBonjourName As String = ""

        ''' <summary>
        ''' WideAreaBonjour設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>WideAreaBonjourSetting On/Off</remarks>
        Public Property WideAreaBonjourSetting() As String
            Get
                Return myWideAreaBonjourSetting
            End Get
            Set(ByVal value As String)
                myWideAreaBonjourSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty. The IsWideAreaBonjourSetting getter rewrites an empty or Nothing value to
        ''' "Off" when it is read.
        ''' </summary>
        Dim myWideAreaBonjourSetting As String = ""

#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

        ''' <summary>
        ''' マシン情報をディープコピーする
        ''' </summary>
        Public Function Copy() As CBonjour
            Dim objInfo As New CBonjour()

            objInfo.Enable = Me.Enable
            objInfo.BonjourName = Me.BonjourName
            objInfo.WideAreaBonjourSetting = Me.WideAreaBonjourSetting

            Return objInfo
        End Function

        ''' <summary>
        ''' 自身と指定されたオブジェクトが等しいかどうか評価する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
            ' objInfo and all three string fields on this side must be non-Nothing. Comparison is
            ' ordinal and case-sensitive, so "true" and "True" differ.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.BonjourName.Equals(.BonjourName) Then Return False
                If Not Me.WideAreaBonjourSetting.Equals(.WideAreaBonjourSetting) Then Return False
            End With
            Return True
        End Function

#Region "Property"
        ''' <summary>
        ''' Bonjour 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool uses the current culture. For example, "True" gives True, and "0" gives
                ' False.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) is "True", so a value written through this setter always converts
                ' back unchanged in the getter.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' WideAreaBonjour設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks>IsWideAreaBonjourSetting</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWideAreaBonjourSetting() As Boolean
            Get
                ' Reading this property stores "Off" in the field when it was empty. A later
                ' Equals against an instance still holding "" therefore returns False, even though
                ' neither instance was set.
                If String.IsNullOrEmpty(Me.myWideAreaBonjourSetting) Then
                    Me.myWideAreaBonjourSetting = Common_Off
                End If
                ' Only the exact text "On" counts as True. "on", "Off" or any other value reads as
                ' False.
                If Me.myWideAreaBonjourSetting.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myWideAreaBonjourSetting = Common_On
                Else
                    Me.myWideAreaBonjourSetting = Common_Off
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
