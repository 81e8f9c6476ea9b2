' Shared helpers for the V23-to-V401 conversion. One maps the V23 edit flag enum onto the V401
' enum, and the other turns a string into a Boolean. Neither touches shared state, so the calls
' may come in any order.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV401.Common
    ''' <summary>
    ''' ʃNX
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region "tO敪̎擾"

        ''' <summary>
        ''' tO敪̎擾
        ''' </summary>
        ''' <param name="objEditFlag">񎟃\[^敪</param>
        ''' <returns>\Ⴊ~܂ĂȂꍇ</returns> 
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag

            ' ConvertWork starts at the V401 enum's zero value. It stays there when objEditFlag
            ' matches none of the cases below.
            Dim ConvertWork As DataObjectV401.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by member name. For example, V23 Deleted becomes V401 Deleted whatever
            ' number each enum gives it. Each of the seven V23 members listed gets a same-named
            ' target.
            Select Case objEditFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    ConvertWork = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    ConvertWork = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ConvertWork = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    ConvertWork = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ConvertWork = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    ConvertWork = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    ConvertWork = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return ConvertWork

        End Function

#End Region

#Region "Boolean̕֊"

        ''' <summary>
        ''' Z8n֊
        ''' </summary>
        ''' <param name="strParam">nstring</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' The empty string is the only text treated as False without conversion. VB's =
            ' operator also treats a Nothing strParam as equal to it.
            Dim strtrue As String = ""

            If strParam = strtrue Then
                Return False
            Else
                ' Other text is converted with VB's String-to-Boolean rules. For example, "TRUE"
                ' gives True and "0" gives False, while unparseable text throws
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If


        End Function

#End Region

    End Class
End Namespace
