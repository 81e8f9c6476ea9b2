' Holds the permanent Internet fax settings as an XML-serializable object that mixes plain text
' values with child parameter objects. New fills every field, so Copy and Equals work as long as
' no field is later set to Nothing. Copy deep-copies the children and assigns the strings
' directly, and Equals compares members in order and stops at the first difference. Two
' XML-ignored Boolean views translate stored text, with different encodings: "True"/"False" for
' Enable and "On"/"Off" for ContentTypeAddition.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent


    ''' <summary>
    ''' 恒久設定-Ifax情報
    ''' </summary>
    <XmlType(TypeName:="Ifax")>
    Public Class CPermanentIfax

#Region "Field"

        ''' <summary>
        ''' Boolean text rather than "On"/"Off"; New stores "False" and IsEnable parses it with
        ''' CBool, so text such as "On" here makes IsEnable throw.
        ''' </summary>
        Private myEnable As String

        Private myCharSet As String

        Private myMaxResolutionSetting As String

        Private myMdnDsn As CMdnDsn

        Private myFileSize As String

        Private myReport As CIfaxPermanentReport

        Private myMachineReceptionAbility As CIfaxModeCapability
        Private myContentTypeAddition As String

        ''' <summary>
        ''' Public so callers can test CharSet and MaxResolutionSetting against the same text New
        ''' uses; the properties themselves store any string without checking it.
        ''' </summary>
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Public"
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal sValue As String)
                myEnable = sValue
            End Set
        End Property

        Public Property CharSet() As String
            Get
                Return (myCharSet)
            End Get
            Set(ByVal sValue As String)
                myCharSet = sValue
            End Set
        End Property

        Public Property MaxResolutionSetting() As String
            Get
                Return (myMaxResolutionSetting)
            End Get
            Set(ByVal sValue As String)
                myMaxResolutionSetting = sValue
            End Set
        End Property

        Public Property MdnDsn() As CMdnDsn
            Get
                Return (myMdnDsn)
            End Get
            Set(ByVal sValue As CMdnDsn)
                myMdnDsn = sValue
            End Set
        End Property

        Public Property FileSize() As String
            Get
                Return (myFileSize)
            End Get
            Set(ByVal sValue As String)
                myFileSize = sValue
            End Set
        End Property

        Public Property Report() As CIfaxPermanentReport
            Get
                Return (myReport)
            End Get
            Set(ByVal sValue As CIfaxPermanentReport)
                myReport = sValue
            End Set
        End Property

        Public Property MachineReceptionAbility() As CIfaxModeCapability
            Get
                Return (myMachineReceptionAbility)
            End Get
            Set(ByVal sValue As CIfaxModeCapability)
                myMachineReceptionAbility = sValue
            End Set
        End Property

        Public Property ContentTypeAddition() As String
            Get
                Return (myContentTypeAddition)
            End Get
            Set(ByVal sValue As String)
                myContentTypeAddition = sValue
            End Set
        End Property

        Public Sub New()
            ' "False" is the text CStr(False) produces, so IsEnable reads this default back as
            ' False.
            myEnable = "False"
            myCharSet = CharSet_us_ascii
            myMaxResolutionSetting = MaxResolutionSetting_SuperFine

            myMdnDsn = New CMdnDsn
            ' Size kept as text with "0" as the default and compared as a string by Equals, so "0"
            ' and "00" count as different.
            myFileSize = "0"
            myReport = New CIfaxPermanentReport
            myMachineReceptionAbility = New CIfaxModeCapability
            myContentTypeAddition = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Strings are assigned directly, which does not link the copies since .NET strings are
        ''' immutable; the three children come from their own Copy methods and throw if set to
        ''' Nothing.
        ''' </summary>
        Public Function Copy() As CPermanentIfax
            Dim objCopy As New CPermanentIfax
            With objCopy
                .Enable = Enable
                .CharSet = CharSet
                .MaxResolutionSetting = MaxResolutionSetting
                .MdnDsn = MdnDsn.Copy
                .FileSize = FileSize
                .Report = Report.Copy
                .MachineReceptionAbility = MachineReceptionAbility.Copy
                .ContentTypeAddition = ContentTypeAddition
            End With
            Return (objCopy)
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and every member of this object must be non-null. String
        ''' members compare ordinally and case-sensitively, so "False" and "false" in Enable count
        ''' as different here.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If CharSet.Equals(.CharSet) = False Then
                    Return (False)
                End If
                If MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then
                    Return (False)
                End If

                If MdnDsn.Equals(.MdnDsn) = False Then
                    Return (False)
                End If
                If FileSize.Equals(.FileSize) = False Then
                    Return (False)
                End If
                If Report.Equals(.Report) = False Then
                    Return (False)
                End If
                If MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then
                    Return (False)
                End If
                If ContentTypeAddition.Equals(.ContentTypeAddition) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' CBool accepts "True"/"False" and numeric text, where "0" gives False and any other
        ''' number gives True, and throws InvalidCastException for other text such as "On". The
        ''' setter stores CStr(value), which is "True" or "False".
        ''' </summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Reading this fills a Nothing or empty field with "Off" before comparing, so a read can
        ''' change ContentTypeAddition; only the exact text "On" gives True.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsContentTypeAddition As Boolean
            Get
                If myContentTypeAddition Is Nothing OrElse myContentTypeAddition.Length = 0 Then
                    myContentTypeAddition = COMMON_OFF
                End If
                If myContentTypeAddition.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myContentTypeAddition = COMMON_ON
                Else
                    myContentTypeAddition = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
