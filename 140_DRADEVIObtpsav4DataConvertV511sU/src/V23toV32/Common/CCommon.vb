' Holds shared helpers for the v2.3-to-v3.2 conversion. One maps the edit-state enum between the
' two object models, and the other turns an optional text flag into a Boolean. Neither keeps any
' state.
#Region "<Imports>"
Imports System
Imports System.IO
Imports System.Xml.Schema
Imports DRADEVIO.bt.psa.v4
#End Region

Namespace V23toV32.Common
    Public Class CCommon

#Region "ConvertEnum"
        ''' <summary>
        ''' Each of the seven listed v2.3 flags maps to the v3.2 member with the same name. The
        ''' mapping goes by member name, not by numeric value.
        ''' </summary>
        Public Shared Function GetEditFlag( _
                ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            '返還値
            Dim myRetFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' This is reached only when the input matches none of the cases above. myRetFlag was
            ' never assigned, so the result is the v3.2 enum's default zero value.
            Return myRetFlag

        End Function
#End Region

#Region "Check Value"
        ''' <param name="strParam">"" or "True" or "False"</param>
        ''' <returns>False or True</returns>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean

            Dim strRet As Boolean

            ' Nothing also takes this branch, because Visual Basic treats Nothing as equal to an
            ' empty string.
            If strParam = "" Then
                strRet = False
            Else
                ' CBool accepts True or False in any letter case, and numeric text such as 0
                ' (False) or 1 (True). Any other text, for example yes, throws
                ' InvalidCastException.
                strRet = CBool(strParam)
            End If

            Return strRet

        End Function
#End Region
    End Class
End Namespace
