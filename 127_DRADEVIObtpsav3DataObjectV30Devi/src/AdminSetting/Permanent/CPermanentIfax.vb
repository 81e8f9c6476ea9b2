' Holds the internet-fax part of the permanent admin settings: three string settings, a file size
' kept as text, and three Parameter sub-objects. Enable stores the on/off flag as text for XML,
' and IsEnable converts it to and from Boolean without being serialized itself. Copy assigns the
' strings directly and calls Copy on the sub-objects. Equals compares the seven serialized
' properties in order and stops at the first difference. The public constants name values for
' CharSet and MaxResolutionSetting, and two of them supply the defaults.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CPermanentIfax

        ''' <summary>
        ''' Kept as the text "False" rather than a Boolean, so IsEnable is the typed view; setting
        ''' IsEnable to True stores "True", the text CStr produces.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' Defaults come from the constants at the end of the class; the setters below never check
        ''' incoming values against those constants, so any string is accepted.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii

        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine

        Private myMdnDsn As New Parameter.CMdnDsn()

        ''' <summary>
        ''' The size is held as text and never parsed in this class, so Equals treats "0" and "00"
        ''' as different values.
        ''' </summary>
        Private myFileSize As String = "0"

        Private myReport As New Parameter.CIfaxPermanentReport()

        Private myMachineReceptionAbility As New Parameter.CIfaxModeCapability()

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal value As String)
                myCharSet = value
            End Set
        End Property

        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal value As String)
                myMaxResolutionSetting = value
            End Set
        End Property

        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal value As Parameter.CMdnDsn)
                myMdnDsn = value
            End Set
        End Property

        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal value As String)
                myFileSize = value
            End Set
        End Property

        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CIfaxPermanentReport)
                myReport = value
            End Set
        End Property

        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = value
            End Set
        End Property

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトのコピー
        '引数:
        '   内容
        '   入力：なし
        '   出力：オブジェクト
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Function Copy() As CPermanentIfax
            Dim objInfo As New CPermanentIfax()
            With objInfo
                ' .NET strings cannot be changed in place, so assigning them directly leaves the
                ' copy unaffected by later edits to Me.
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy()
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy()
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy()
            End With
            Return objInfo
        End Function

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトの比較
        '引数:
        '   内容
        '   objInfo  比較先のオブジェクト
        '   入力：
        '   出力：True / False
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                ' String.Equals compares ordinally and case-sensitively, so "false" and "False"
                ' count as different here even though IsEnable reads both as False; if Me.Enable
                ' is Nothing, this line throws NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.CharSet.Equals(.CharSet) Then
                    Return False
                End If

                If Not Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) Then
                    Return False
                End If

                If Not Me.MdnDsn.Equals(.MdnDsn) Then
                    Return False
                End If

                If Not Me.FileSize.Equals(.FileSize) Then
                    Return False
                End If

                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If

                If Not Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) Then
                    Return False
                End If
            End With

            Return True
        End Function

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：有効無効チェック
        '引数:
        '   内容
        '   入力：なし
        '   出力：True/False
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where "0"
                ' gives False and "1" gives True; any other text throws InvalidCastException.
                ' XmlIgnore keeps this view out of the XML, so the flag is written once, through
                ' Enable.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        Public Const CharSet_us_ascii As String = "us_ascii"

        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"

        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"

        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

    End Class

End Namespace
