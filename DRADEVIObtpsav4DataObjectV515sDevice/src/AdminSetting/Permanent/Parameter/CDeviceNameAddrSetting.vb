' Pairs a name with an address, both kept as unchecked strings. The constructor sets both to empty
' strings, and Copy builds a new object with the same two values. Equals is True only when both
' strings match exactly, checking the name first and then the address.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    Public Class CDeviceNameAddrSetting

        '' 名前
        Private myName As String


        '' アドレス
        Private myAddress As String

        ''' <summary>
        ''' 名前を取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>
        ''' アドレスを取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)

                Me.myAddress = Value

            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting from empty strings lets Equals call String.Equals on a fresh object without
            ' a null reference.
            myName = ""

            myAddress = ""

        End Sub

        ''' <summary>
        ''' CDeviceNameAddrSettingクラスオブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceNameAddrSetting

            Dim objInfo As New CDeviceNameAddrSetting

            With objInfo

                .Name = Me.Name

                .Address = Me.Address

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CDeviceNameAddrSettingクラスオブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNameAddrSetting) As Boolean

            ' objInfo must not be Nothing; the comparison is ordinal, so names that differ only in
            ' letter case are unequal.
            With objInfo

                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
