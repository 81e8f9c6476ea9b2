' Holds a hardware key's type, status and installed flag as strings for XML serialization under
' the PartStatus namespace. Everything starts as empty text. Copy builds a new instance with the
' same three strings, and Equals compares them in order, stopping at the first difference. Status
' passes through untouched, so equality depends on the exact text it carries.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDevice
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' Type,Status,Installedを初期化する
        ''' </remarks>
        Public Sub New()
            Me.myType = ""
            Me.myStatus = ""
            Me.myInstalled = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>ハードウェアキーの件名</summary>
        Private myType As String = ""
        ''' <summary>ハードウェアキーの件名</summary>
        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>ハードウェアキー状態</summary>
        Private myStatus As String = ""
        ''' <summary>ハードウェアキー状態</summary>
        ''' <remarks>
        ''' 値はデバイスドライバによって定義され、プログラム内での解釈はしない
        ''' </remarks>
        Public Property Status() As String
            Get
                Return (Me.myStatus)
            End Get
            Set(ByVal value As String)
                Me.myStatus = value
            End Set
        End Property

        ''' <summary>ハードウェアキー装着状態</summary>
        Private myInstalled As String = ""
        ''' <summary>ハードウェアキー装着状態</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - 装着している
        ''' false - 装着していない
        ''' </remarks>
        Public Property Installed() As String
            Get
                Return (Me.myInstalled)
            End Get
            Set(ByVal value As String)
                ' Installed holds "true" or "false" as text, not as a Boolean, so callers must
                ' compare the string.
                Me.myInstalled = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCKeyDeviceオブジェクト</returns>
        Public Function Copy() As CKeyDevice
            Dim obj As CKeyDevice
            Dim temp As New CKeyDevice

            With temp
                .Type = Me.Type
                .Status = Me.Status
                .Installed = Me.Installed
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCKeyDeviceオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CKeyDevice) As Boolean
            ' objInfo must not be Nothing, and a Nothing value on this object throws. A Nothing
            ' value on objInfo just makes that check return False.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return (False)
                End If
                If Me.Installed.Equals(.Installed) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class

End Namespace
