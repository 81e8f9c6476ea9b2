' Holds shared constants and conversions for On/Off-style settings. CEnumDefine defines the
' edit-state, enable and auth-server enums plus three setting strings, and CUtil converts between
' those strings, Boolean and EnableType. Unrecognised strings fall to False or EnableOff rather
' than failing.
Option Explicit On

Imports System.Xml

Namespace Common

    ''' <summary>
    ''' class name : CEnumDefine
    ''' function   : 共通文字定数クラス
    ''' </summary>
    ''' <remarks>共通文字定数クラス</remarks>
    Public Class CEnumDefine

        ''' <summary>
        ''' 編集フラグのタイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EEditFlag
            ''' <summary>
            ''' CTrackInfo reads these states: Modified, Appended and Deleted count as edited,
            ''' Registered also counts as an entry, NotRegistered is the starting state, and the two
            ''' OnError values mark errors.
            ''' </summary>
            Modified             '変更された
            Appended          '追加された
            Deleted             '削除された
            Registered         '登録されている
            NotRegistered        '登録されていない
            OnError          'エラーメッセージ出力
            OnErrorDuplicate  '値がかぶっている
        End Enum

        ''' <summary>
        ''' Enable列挙定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EnableType
            EnableOn
            EnableOff
            TonerSave
        End Enum

        Public Enum AuthServerType
            ActiveDirectory
            Ntlm
            Ntlmv2
            Nds
            Ldap
        End Enum

        ''' <summary>
        ''' These are the text forms of EnableType. CTrackInfo stores ExecuteCounterClear as TypeOn
        ''' or TypeOff text.
        ''' </summary>
        Public Const TypeOn As String = "On"
        Public Const TypeOff As String = "Off"
        Public Const TypeTonerSave As String = "TonerSave"

    End Class

    ''' <summary>
    ''' Class Name : CUtil
    ''' Function   : オブジェクトの変換を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUtil

        'On/Off型変換
        Public Shared Function FromOnOff(ByVal strValue As String) As Boolean
            ' TonerSave reads as True, so a round trip through ToOnOff turns "TonerSave" into
            ' "On". Any other text, including Nothing, yields False.
            Select Case strValue
                Case CEnumDefine.TypeOn
                    Return True
                Case CEnumDefine.TypeOff
                    Return False
                Case CEnumDefine.TypeTonerSave
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only "On" or "Off" can come out of this function, never TonerSave.
        ''' </summary>
        Public Shared Function ToOnOff(ByVal blnValue As Boolean) As String
            If blnValue = True Then
                Return CEnumDefine.TypeOn
            End If
            Return CEnumDefine.TypeOff
        End Function

        ''' <summary>
        ''' This reverses ToEnableType for the three known strings. Any other text, such as an empty
        ''' string, becomes EnableOff.
        ''' </summary>
        Public Shared Function WhatsMyEnableType(ByVal strValue As String) As CEnumDefine.EnableType
            Select Case strValue
                Case CEnumDefine.TypeOn
                    Return CEnumDefine.EnableType.EnableOn
                Case CEnumDefine.TypeOff
                    Return CEnumDefine.EnableType.EnableOff
                Case CEnumDefine.TypeTonerSave
                    Return CEnumDefine.EnableType.TonerSave
                Case Else
                    Return CEnumDefine.EnableType.EnableOff
            End Select
        End Function

        Public Shared Function ToEnableType(ByVal strValue As CEnumDefine.EnableType) As String
            Select Case strValue
                Case CEnumDefine.EnableType.EnableOn
                    Return CEnumDefine.TypeOn
                Case CEnumDefine.EnableType.EnableOff
                    Return CEnumDefine.TypeOff
                Case CEnumDefine.EnableType.TonerSave
                    Return CEnumDefine.TypeTonerSave
            End Select
            ' This line is reached only for a value outside the three members, for example
            ' CType(5, CEnumDefine.EnableType), which returns Nothing.
            Return Nothing
        End Function

    End Class

End Namespace
