' Holds the permanent Internet fax settings as an XML-serializable object with three nested
' Parameter objects and five string members. Copy and Equals cover the same eight members in the
' same order, and Equals stops at the first difference. Two Boolean wrappers kept out of the XML
' read and write string members, but they use different encodings: Enable holds "True"/"False",
' while ContentTypeAddition holds "On"/"Off".
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Permanent/Ifaxクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Ifax")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable As String = "False"

        ''' <summary>
        ''' 文字コード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CharSet As String = CharSet_us_ascii
        ''' <summary>
        ''' Named values for CharSet. CharSet defaults to the first one, but no code here limits the
        ''' property to these three.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        ''' <summary>
        ''' 受信可能最大解像度
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        ''' <summary>
        ''' Named values for MaxResolutionSetting, which defaults to SuperFine; the property itself
        ''' accepts any string.
        ''' </summary>
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' MDN/DSN設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MdnDsn As New Parameter.CMdnDsn

        ''' <summary>
        ''' 受信可能最大ファイルサイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FileSize As String = "0"

        ''' <summary>
        ''' Report(Permanent/Ifaxクラス)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report As New Parameter.CIfaxPermanentReport

        ''' <summary>
        ''' MachineReceptionAbility(Permanent/Ifaxクラス)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MachineReceptionAbility As New Parameter.CIfaxModeCapability

        ''' <summary>
        ''' ContentTypeAddition
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentTypeAddition As String = COMMON_OFF

        ''' <summary>
        ''' The "On"/"Off" values stored in ContentTypeAddition; unlike in CPermanentFax, these
        ''' constants are Public.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        '''  CPermanentIfaxのコピー
        ''' </summary>
        ''' <returns>CPermanentIfaxクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentIfax

            ' Strings are assigned directly, and MdnDsn, Report and MachineReceptionAbility come
            ' from their own Copy methods, so none of those three may be Nothing on Me.
            Dim objInfo As New CPermanentIfax

            objInfo.Enable = Me.Enable
            objInfo.CharSet = Me.CharSet
            objInfo.MaxResolutionSetting = Me.MaxResolutionSetting
            objInfo.MdnDsn = Me.MdnDsn.Copy
            objInfo.FileSize = Me.FileSize
            objInfo.Report = Me.Report.Copy
            objInfo.MachineReceptionAbility = Me.MachineReceptionAbility.Copy
            objInfo.ContentTypeAddition = Me.ContentTypeAddition

            Return objInfo

        End Function

        ''' <summary>
        ''' Objectの内容を比較
        ''' </summary>
        ''' <param name="objInfo">CPermanentIfaxクラス</param>
        ''' <returns>True：一致　、False：不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean

            ' objInfo must not be Nothing. Enable is compared as text, so "true" and "True" count
            ' as different here even though IsEnable reads both as True.
            Dim objTest As CPermanentIfax = objInfo
            Do
                If Me.Enable.Equals(objTest.Enable) = False Then
                    Return False
                End If

                If Me.CharSet.Equals(objTest.CharSet) = False Then
                    Return False
                End If

                If Me.MaxResolutionSetting.Equals(objTest.MaxResolutionSetting) = False Then
                    Return False
                End If

                If Me.MdnDsn.Equals(objTest.MdnDsn) = False Then
                    Return False
                End If

                If Me.FileSize.Equals(objTest.FileSize) = False Then
                    Return False
                End If

                If Me.Report.Equals(objTest.Report) = False Then
                    Return False
                End If

                If Me.MachineReceptionAbility.Equals(objTest.MachineReceptionAbility) = False Then
                    Return False
                End If

                If Me.ContentTypeAddition.Equals(objTest.ContentTypeAddition) = False Then
                    Return False
                End If

                objTest = Nothing

                Return True
            Loop While False
            Return False

        End Function


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                ' Uses VB's String-to-Boolean conversion: "True" or "False" in any letter case, or
                ' a numeric string where zero means False. Any other text throws
                ' InvalidCastException.
                Return CType(Me.Enable, Boolean)
            End Get
            Set(value As Boolean)
                ' Converting a Boolean to String yields "True" or "False", so the setter keeps
                ' Enable in the same text form as its default.
                Me.Enable = CType(value, String)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsContentTypeAddition As Boolean
            Get
                ' As in CPermanentFax.IsFaxSendCircuitSetting, reading rewrites a Nothing or empty
                ' value to "Off" before testing it, so the getter can change the field.
                If IsNothing(Me.ContentTypeAddition) OrElse Me.ContentTypeAddition.Length = 0 Then
                    Me.ContentTypeAddition = COMMON_OFF
                End If

                ' Only an exact, case-sensitive "On" reads True.
                If Me.ContentTypeAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    Me.ContentTypeAddition = COMMON_ON
                Else
                    Me.ContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property


    End Class


End Namespace
