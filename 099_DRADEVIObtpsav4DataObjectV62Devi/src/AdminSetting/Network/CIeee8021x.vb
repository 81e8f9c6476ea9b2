' Keeps an enable flag and a second setting as strings plus a nested CSupplicant, for
' XmlSerializer under the type name Ieee8021x. The IsEnable setter writes "On" or "Off" into the
' flag, and its getter maps the flag back to a Boolean without changing the field. Copy copies the
' strings and takes the supplicant from CSupplicant.Copy; Equals compares the three serialized
' members in order, returning False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x

#Region "定数"
        ''' <summary>
        ''' 共通：有効/無効
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These are the only two texts the IsEnable setter writes.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "変数"
        Private myEnable As String
        ''' <summary>
        ''' Created in the constructor; Copy and Equals call into it, so it must not be Nothing.
        ''' </summary>
        Private mySupplicant As Parameter.CSupplicant
        Private myLanStop As String
#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property Supplicant() As Parameter.CSupplicant
            Get
                Return Me.mySupplicant
            End Get
            Set(ByVal value As Parameter.CSupplicant)
                Me.mySupplicant = value
            End Set
        End Property
        Public Property LanStop() As String
            Get
                Return Me.myLanStop
            End Get
            Set(ByVal value As String)
                Me.myLanStop = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
            ' Because the empty default is never rewritten on read, two new instances still
            ' compare equal after IsEnable has been read on one of them.
            Me.myEnable = ""
            Me.mySupplicant = New Parameter.CSupplicant()
            Me.myLanStop = ""
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CIeee8021x
            Dim obj As New CIeee8021x
            With obj
                .Enable = Me.Enable
                .Supplicant = Me.Supplicant.Copy()
                .LanStop = Me.LanStop
            End With
            Return obj
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            ' Ordinal, case-sensitive string matches; objInfo must not be Nothing, and a Nothing
            ' string on Me throws.
            With objInfo
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'Supplicant
                If Not Me.Supplicant.Equals(.Supplicant) Then
                    Return False
                End If
                'LanStop
                If Not Me.LanStop.Equals(.LanStop) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "追加プロパティ"

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML; only Enable is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Return False
                End If

                ' Only the exact text "On" gives True; "on", "True" or "Off" all give False.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    'On
                    Me.myEnable = COMMON_ON
                Else
                    'Off
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
