' Holds an implementation version as two strings, a core version and a device-customize version,
' with copy and compare helpers. Both start empty.
Option Strict On

Namespace Common
''' <summary>
''' 実装バージョン
''' </summary>
''' <remarks></remarks>
Public Class CCommonImplementVersion

#Region "プロパティ"

    ''' <summary>
    ''' コアバージョン情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myCore As String = ""
    ''' <summary>
    ''' コアバージョン情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Core() As String
        Get
            Return Me.myCore
        End Get
        Set(ByVal Value As String)
            Me.myCore = Value
        End Set
    End Property

    ''' <summary>
    ''' デバイスカスタマイズのバージョン情報
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeviceCustomize As String = ""
    ''' <summary>
    ''' デバイスカスタマイズのバージョン情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DeviceCustomize() As String
        Get
            Return Me.myDeviceCustomize
        End Get
        Set(ByVal Value As String)
            Me.myDeviceCustomize = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonImplementVersion

        ' Immutable strings make plain assignment an independent copy.
        Dim cls As New CCommonImplementVersion

        With cls
            .Core = Me.Core
            .DeviceCustomize = Me.DeviceCustomize
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean

        ' Versions are compared as text, not parsed: Core "1.0" vs "1.00" returns False, and
        ' DeviceCustomize is only checked when Core matches. There is no ordering, only equal or
        ' not, and objInfo must not be Nothing.
        With objInfo
            If Not (Me.Core.Equals(.Core)) Then
                Return False
            End If
            If Not (Me.DeviceCustomize.Equals(.DeviceCustomize)) Then
                Return False
            End If
        End With

        ' Reached only when both version strings match exactly.
        Return True

    End Function

#End Region


End Class
End Namespace
