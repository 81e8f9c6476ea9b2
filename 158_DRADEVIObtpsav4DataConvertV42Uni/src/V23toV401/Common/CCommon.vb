' Provides two helpers for the V23-to-V401 conversion. GetEditFlag maps a V23 edit-state enum
' value to the V401 value of the same name, so a record's edit state survives the upgrade.
' ChengeBoolean turns a stored string into a Boolean and treats an empty string as False. Neither
' helper keeps state.
Imports System.CodeDom.Compiler


Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V23toV401.Common

    ''' <summary>
    ''' The class holds only Shared helpers, so it is used without creating an instance.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Get Edit Flag
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag

            ' The mapping is by member name, not by underlying number. Renumbering either enum
            ' leaves the mapping correct, but a new member needs a new Case.
            Select Case objEditFlag
                ' A V23 Modified flag stays Modified in V401, so the record is still treated as
                ' changed after conversion.
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                ' NotRegistered is carried over as NotRegistered. It is not folded into the
                ' Registered default below.
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                ' The duplicate-error state keeps its own value, separate from the plain OnError
                ' case above.
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any V23 value not listed above, including an undefined integer cast to the enum,
                ' becomes Registered rather than raising an error.
                Case Else
                    Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

        End Function

        ''' <summary>
        ''' 文字列(文字列)+True=>Boolean(True)
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' False is the starting value, so the empty-string branch only restates it.
            Dim Result As Boolean = False
            ' In Visual Basic, Nothing compares equal to "" for strings. A Nothing argument
            ' therefore also takes this branch and yields False.
            If strParam = "" Then
                Result = False
            Else
                ' CBool parses the text case-insensitively, so "True" and "true" give True and
                ' "False" gives False. Numeric text is also accepted: "0" gives False and "1"
                ' gives True. Text such as "yes" throws InvalidCastException to the caller.
                Result = CBool(strParam)
            End If
            ' The single exit returns either the parsed value or the False default.
            Return Result

        End Function

    End Class

End Namespace
