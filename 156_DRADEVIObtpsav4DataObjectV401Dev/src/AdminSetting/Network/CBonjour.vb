' Holds Bonjour settings as an Enable flag kept as text and a BonjourName. The XmlIgnore IsEnable
' property maps Enable to Boolean with CBool and CStr, while Copy and Equals work on the raw
' strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour

#Region "Members"

        ''' <summary>
        ''' The "False" default keeps IsEnable readable on a new instance.
        ''' </summary>
        Private myEnable As String = "False"
        Private myBonjourName As String = ""
#End Region

#Region "Property"

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property BonjourName() As String
            Get
                Return (myBonjourName)
            End Get
            Set(ByVal Value As String)
                myBonjourName = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Public Function"

        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CBonjour
            Dim myCopy As New CBonjour
            With myCopy
                .Enable = Me.Enable

                .BonjourName = Me.BonjourName
            End With
            Return (myCopy)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
            ' objInfo must not be Nothing. Both strings are compared ordinally and
            ' case-sensitively, so "True" and "true" differ even though IsEnable reads each of
            ' them as True.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.BonjourName.Equals(.BonjourName)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

#Region "Property IsEnable"
        <XmlIgnore()> _
         Public Property IsEnable() As Boolean
            Get
                ' Numeric text converts too, for example "0" gives False and "5" gives True; text
                ' that CBool cannot parse raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes "True" or "False", which the getter can always convert back.
                myEnable = CStr(Value)
            End Set
        End Property
#End Region

    End Class

End Namespace
