' Pairs a Core version string with a DeviceCustomize version string and offers a value copy and a
' field-by-field comparison; the constructor leaves both fields set before Copy or Equals read
' them.
Namespace Common
    Public Class CCommonImplementVersion '<<共通>>(#26)

        Private myCore As String
        Private myDeviceCustomize As String

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal Value As String)
                myCore = Value
            End Set
        End Property

        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal Value As String)
                myDeviceCustomize = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' Both start as empty strings, so a fresh instance copies and compares without meeting
            ' Nothing.
            myCore = ""
            myDeviceCustomize = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonImplementVersion

            ' Strings cannot be changed in place, so copying the two references yields a fully
            ' separate object.
            Dim instance As New CCommonImplementVersion

            With instance
                .Core = Core
                .DeviceCustomize = DeviceCustomize
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            ' String.Equals is ordinal and case-sensitive, so "5.1" and "5.10" differ, as do "abc"
            ' and "ABC"; Core is checked first and the first difference returns False.
            With objInfo
                If Me.Core.Equals(.Core) = False Then
                    Return False
                ElseIf Me.DeviceCustomize.Equals(.DeviceCustomize) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
