' Holds AppleTalk settings: an Enable flag kept as text, a printer name and a nested CZone. Enable
' is the serialized form, and the XmlIgnore IsEnable property converts it to and from Boolean with
' the VB CBool and CStr functions. Copy and Equals cover Enable, PrinterName and Zone, handing
' Zone to CZone's own methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="AppleTalk")> _
    Public Class CAppleTalk

#Region "Members"

        ''' <summary>
        ''' The field starts as "False" so that IsEnable can convert it before any value has been
        ''' assigned.
        ''' </summary>
        Private myEnable As String = "False"
        Private myPrinterName As String = ""
        Private myZone As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CZone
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
        Public Property PrinterName() As String
            Get
                Return (myPrinterName)
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property
        Public Property Zone() As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CZone
            Get
                Return (myZone)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CZone)
                myZone = Value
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
        Public Function Copy() As CAppleTalk
            Dim myCopy As New CAppleTalk
            With myCopy
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                ' Zone is replaced by the result of its own Copy rather than sharing this
                ' instance's reference.
                .Zone = Me.Zone.Copy()
            End With
            Return (myCopy)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean
            ' objInfo must not be Nothing. Enable is compared as text, so "True" and "true" are
            ' unequal here even though IsEnable reads both as True.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.PrinterName.Equals(.PrinterName)) Then
                    Return (False)
                End If
                If (Not Me.Zone.Equals(.Zone)) Then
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
                ' CBool accepts "True" or "False" in any letter case, as well as numeric text, so
                ' "1" gives True and "0" gives False; text such as "On" raises
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr on a Boolean gives "True" or "False", so the setter always leaves Enable in
                ' a form the getter can read back.
                myEnable = CStr(Value)
            End Set
        End Property
#End Region

    End Class

End Namespace
