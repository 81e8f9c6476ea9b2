' Holds the Bonjour settings as three strings for XML serialization under the type name Bonjour,
' with two Boolean wrappers excluded from the XML. Enable is kept as Boolean text
' ("True"/"False"), while WideAreaBonjourSetting uses the On/Off constants. Each wrapper converts
' between its string and a Boolean in its own way. Copy and Equals work on the three strings only.
Option Explicit On
Option Strict On

Namespace AdminSetting.Network

    ''' <summary>
    ''' Bonjourコントロールハンドル
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour

        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const Common_Off As String = "Off"

        ''' <summary>
        ''' On
        ''' </summary>
        Public Const Common_On As String = "On"

#Region "Public Property"

        ''' <summary>
        ''' Holds Boolean text rather than On/Off. IsEnable parses it and writes "True" or "False"
        ''' back.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Bonjourの設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myBonjourName As String
        ''' <summary>
        ''' Bonjour Name
        ''' </summary>
        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal Value As String)
                myBonjourName = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds Common_On or Common_Off, read and written through IsWideAreaBonjourSetting.
        ''' </summary>
        Private myWideAreaBonjourSetting As String
        ''' <summary>
        ''' Wide Area Bonjour Setting
        ''' </summary>
        Public Property WideAreaBonjourSetting() As String
            Get
                Return myWideAreaBonjourSetting
            End Get
            Set(ByVal Value As String)
                myWideAreaBonjourSetting = Value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' "False" is used so that IsEnable can parse a new instance; an empty string would not
            ' convert to Boolean.
            myEnable = "False"
            myBonjourName = ""
            myWideAreaBonjourSetting = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        Public Function Copy() As CBonjour
            ' All three fields are strings, so assigning them copies the whole state.
            Copy = New CBonjour
            With Copy
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
                .WideAreaBonjourSetting = Me.WideAreaBonjourSetting
            End With
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal, so "False" and "false"
            ' differ here even though IsEnable reads both the same.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.BonjourName.Equals(.BonjourName) = False Then Return False
                If Me.WideAreaBonjourSetting.Equals(.WideAreaBonjourSetting) = False Then Return False
            End With
            ' True when all three strings match exactly.
            Return True
        End Function

#End Region

#Region "Compatible"

        ''' <summary>
        ''' [Only for compatibility]Booleanとして取り扱うために追加
        ''' </summary>
        ''' <remarks>Compatible</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType from String accepts text such as "True" or "False", or a number where
                ' non-zero reads as True. "On" or "" throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which is what ends up in the serialized Enable
                ' element.
                myEnable = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' [Only for compatibility]Boolean"としてOFF/ONを取り扱うために追加
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWideAreaBonjourSetting() As Boolean
            Get
                ' Reading has a side effect: an empty or Nothing value is replaced by Off in the
                ' field, so a later serialization emits Off.
                If String.IsNullOrEmpty(myWideAreaBonjourSetting) Then myWideAreaBonjourSetting = Common_Off
                ' Only the exact text "On" reads as True; "on" or any other value reads as False.
                If myWideAreaBonjourSetting.Equals(Common_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so the field ends up in the
                ' form the getter expects.
                If value Then
                    myWideAreaBonjourSetting = Common_On
                Else
                    myWideAreaBonjourSetting = Common_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
