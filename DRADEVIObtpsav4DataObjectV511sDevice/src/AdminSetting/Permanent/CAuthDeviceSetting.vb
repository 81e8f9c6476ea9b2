' Holds the authentication device settings: a method text for card, biometric or none, nested card
' and biometric settings, and a printer job store mode stored as "On" or "Off". The Is* functions
' classify the setting from the DeviceAuthMethod text and CardAuthSetting.CardType, and
' AuthDataType reduces that classification to a single enum value. GetPackageHeader and
' GetPackageDataRecord produce a tab-separated header line and data line whose 23 columns appear
' in the same order. The shared constructor fills the column names before either is used.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' The XML type name is "AuthDevice", so serialized data uses that name rather than the class
    ''' name.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AuthDevice")> _
    Public Class CAuthDeviceSetting
        '''Update Date:20/12/2007
        '''Revision request No.: 2-C-0027
        '''Message Ref. No.(Issuing number / simultaneous peseta number): SMT07-SRD033
        '''Message issued date: 2006/12/20 (PRC)
        '''Contents: User authentication function
        '''Area in Specification to be revised: Authentication device settings Preconditions, Specifications to be revised
        Public Const DeviceAuthMethod_CardAuth As String = "CardAuth"
        ''' <summary>
        ''' These texts are what DeviceAuthMethod is matched against. The matching is ordinal, so
        ''' "cardauth" or "CARDAUTH" is not treated as card authentication.
        ''' </summary>
        Public Const DeviceAuthMethod_BiometricAuth As String = "BiometricAuth"
        Public Const DeviceAuthMethod_None As String = "None"
        ''' <summary>
        ''' CardAuthSetting.CardType is matched against these texts with the same exact,
        ''' case-sensitive comparison, and each one has its own Is* function.
        ''' </summary>
        Public Const CardType_Felica As String = "Felica"
        Public Const CardType_Mifare As String = "Mifare"
        Public Const CardType_Hid As String = "Hid"
        Public Const CardType_MifarePid As String = "MifarePid"
        Public Const CardType_LegicPid As String = "LegicPid"
        Public Const CardType_Ssfc As String = "Ssfc"
        Public Const CardType_FcfGeneral As String = "FcfGeneral"
        Public Const CardType_FcfCampus As String = "FcfCampus"
        Public Const CardType_HidIClass As String = "HidIClass"

        ''' <summary>
        ''' Auth Device Authentication Method
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceAuthMethod As String = ""
        ''' <summary>
        ''' DeviceAuthMethod starts as "", so IsCard and IsBiometric return False and AuthDataType
        ''' returns None until it is set. GetPackageDataRecord writes that "" as is, because it only
        ''' replaces Nothing with "None".
        ''' </summary>
        Public Property DeviceAuthMethod() As String
            Get
                Return myDeviceAuthMethod
            End Get
            Set(ByVal value As String)
                myDeviceAuthMethod = value
            End Set
        End Property

        ''' <summary>
        ''' Both nested settings are created with the instance, so Copy, Equals and
        ''' GetPackageDataRecord can use them on a new object. Storing Nothing through a setter
        ''' leaves those members without an object to use.
        ''' </summary>
        Private myCardAuthSetting As New Parameter.CCardAuthSetting()
        Public Property CardAuthSetting() As Parameter.CCardAuthSetting
            Get
                Return myCardAuthSetting
            End Get
            Set(ByVal value As Parameter.CCardAuthSetting)
                myCardAuthSetting = value
            End Set
        End Property

        Private myBiometricAuthSetting As New Parameter.CBiometricAuthSetting()
        Public Property BiometricAuthSetting() As Parameter.CBiometricAuthSetting
            Get
                Return myBiometricAuthSetting
            End Get
            Set(ByVal value As Parameter.CBiometricAuthSetting)
                myBiometricAuthSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "On", so IsPrinterJobStoreMode reads True on a new instance.
        ''' </summary>
        Private myPrinterJobStoreMode As String = "On"
        Public Property PrinterJobStoreMode() As String
            Get
                Return myPrinterJobStoreMode
            End Get
            Set(ByVal value As String)
                myPrinterJobStoreMode = value
            End Set
        End Property

        ''' <summary>
        ''' The nested settings are copied through their own Copy, while the two string fields share
        ''' immutable references, so the result is independent of this instance.
        ''' </summary>
        Public Function Copy() As CAuthDeviceSetting
            Dim setting As New CAuthDeviceSetting
            With setting
                .DeviceAuthMethod = Me.DeviceAuthMethod
                .CardAuthSetting = Me.CardAuthSetting.Copy
                .BiometricAuthSetting = Me.BiometricAuthSetting.Copy
                .PrinterJobStoreMode = Me.PrinterJobStoreMode
            End With
            Return setting
        End Function

        ''' <summary>
        ''' The four checks run in order and stop at the first difference. The text fields are
        ''' compared ordinally, and the nested settings use their own Equals. A Nothing argument
        ''' raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDeviceSetting) As Boolean
            With objInfo
                If Me.DeviceAuthMethod.Equals(.DeviceAuthMethod) = False Then
                    Return False
                End If
                If Me.CardAuthSetting.Equals(.CardAuthSetting) = False Then
                    Return False
                End If
                If Me.BiometricAuthSetting.Equals(.BiometricAuthSetting) = False Then
                    Return False
                End If
                If Me.PrinterJobStoreMode.Equals(.PrinterJobStoreMode) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Values are numbered implicitly from 0, so Biometric is 0, HidIClass is 9 and None is 10.
        ''' </summary>
        Public Enum AuthDataTypeEnum
            Biometric
            Felica
            Mifare
            Hid
            MifarePid
            LegicPid
            Ssfc
            FcfGeneral
            FcfCampus
            HidIClass
            None
        End Enum

        <Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsPrinterJobStoreMode() As Boolean
            Get
                ' Only the exact text "On" reads True; "on", "" or "Off" all read False.
                Return (myPrinterJobStoreMode = "On")
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only "On" or "Off", so text set through this property always
                ' passes the exact check in the getter.
                If value = False Then
                    myPrinterJobStoreMode = "Off"
                Else
                    myPrinterJobStoreMode = "On"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Checks run in a fixed order. Biometric comes first, so "BiometricAuth" gives Biometric
        ''' whatever CardType holds. Anything that is not card authentication then gives None, and
        ''' only after that are the card types tried. For example, "CardAuth" with CardType "Felica"
        ''' returns Felica at the third check, and "CardAuth" with an unrecognised CardType falls
        ''' through to the final None.
        ''' </summary>
        Public ReadOnly Property AuthDataType() As AuthDataTypeEnum
            Get
                If Me.IsBiometric Then
                    Return AuthDataTypeEnum.Biometric
                ElseIf Not Me.IsCard Then
                    Return AuthDataTypeEnum.None
                ElseIf Me.IsFelica Then
                    Return AuthDataTypeEnum.Felica
                ElseIf Me.IsMifare Then
                    Return AuthDataTypeEnum.Mifare
                ElseIf Me.CardAuthSetting.IsHid Then
                    Return AuthDataTypeEnum.Hid
                ElseIf Me.CardAuthSetting.IsMifarePid Then
                    Return AuthDataTypeEnum.MifarePid
                ElseIf Me.CardAuthSetting.IsLegicPid Then
                    Return AuthDataTypeEnum.LegicPid
                ElseIf Me.CardAuthSetting.IsSsfc Then
                    Return AuthDataTypeEnum.Ssfc
                ElseIf Me.CardAuthSetting.IsFcfGeneral Then
                    Return AuthDataTypeEnum.FcfGeneral
                ElseIf Me.CardAuthSetting.IsFcfCampus Then
                    Return AuthDataTypeEnum.FcfCampus
                ElseIf Me.IsHidIClass Then
                    Return AuthDataTypeEnum.HidIClass
                Else
                    Return AuthDataTypeEnum.None
                End If
            End Get
        End Property

        Public Function IsBiometric() As Boolean
            ' Only the exact text "BiometricAuth" returns True. Nothing, "" and any other text
            ' return False.
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
                Return False
            End If
            If CAuthDeviceSetting.DeviceAuthMethod_BiometricAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsFelica() As Boolean
            ' The card type counts only when the method is card authentication, so CardType
            ' "Felica" under "BiometricAuth" still gives False.
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_Felica.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Uses the same four-step test as IsFelica: card method, a non-Nothing CardAuthSetting, a
        ''' non-empty CardType, and an exact match with the constant.
        ''' </summary>
        Public Function IsMifare() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_Mifare.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same four-step test, matching "Hid" exactly, so "HidIClass" is not a match here.
        ''' </summary>
        Public Function IsHid() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_Hid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same four-step test against the exact text "MifarePid", which IsMifare does not accept.
        ''' </summary>
        Public Function IsMifarePid() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_MifarePid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same four-step test against "LegicPid".
        ''' </summary>
        Public Function IsLegicPid() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_LegicPid.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same four-step test against "Ssfc".
        ''' </summary>
        Public Function IsSsfc() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_Ssfc.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same four-step test against "FcfGeneral".
        ''' </summary>
        Public Function IsFcfGeneral() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_FcfGeneral.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same four-step test against "FcfCampus".
        ''' </summary>
        Public Function IsFcfCampus() As Boolean
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting Is Nothing Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_FcfCampus.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsHidIClass() As Boolean
            ' Checks for a Nothing CardAuthSetting before the method check, unlike the other card
            ' predicates. Either order returns False in the same cases.
            If Me.CardAuthSetting Is Nothing Then Return False
            If Me.IsCard = False Then
                Return False
            End If
            If Me.CardAuthSetting.CardType Is Nothing OrElse "".Equals(Me.CardAuthSetting.CardType) Then
                Return False
            End If
            If CAuthDeviceSetting.CardType_HidIClass.Equals(Me.CardAuthSetting.CardType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Only the exact text "CardAuth" returns True.
        ''' </summary>
        Public Function IsCard() As Boolean
            If Me.DeviceAuthMethod Is Nothing OrElse "".Equals(Me.DeviceAuthMethod) Then
                Return False
            End If
            If CAuthDeviceSetting.DeviceAuthMethod_CardAuth.Equals(Me.DeviceAuthMethod) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsCardAuth() As Boolean
            ' Select Case compares under VB string rules, where Nothing equals "". A Nothing
            ' method therefore matches no Case and returns False without a separate guard.
            Select Case Me.DeviceAuthMethod
                Case CAuthDeviceSetting.DeviceAuthMethod_CardAuth
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' Joins the column names with tabs and adds no trailing tab: the first 22 names each get a
        ''' tab, then the 23rd is appended alone. The column order matches the data line built by
        ''' GetPackageDataRecord.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim sb As System.Text.StringBuilder
            sb = New System.Text.StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName.Item(i) + vbTab)
            Next
            sb.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function
        ''' <summary>
        ''' Filled once by the shared constructor and only read afterwards.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        '''Update Date:15/01/2008
        '''Revision request No.: 2-M-0009
        '''Message Ref. No.(Issuing number / simultaneous peseta number): SMT08-SRD008
        '''Message issued date: 2008/01/10 (PRC)
        '''Contents: User authentication function
        '''Area in Specification to be revised: System setting (Chapter Ⅱ)
        Shared Sub New()
            ' Runs once, before the class is first used, so GetPackageHeader always finds the list
            ' filled. Adding, removing or reordering names here needs the same change in
            ' GetPackageDataRecord, or the header and data columns no longer line up.
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            m_PackageDataName.Add("DeviceAurhMethod")
            m_PackageDataName.Add("CardActionSetting")
            m_PackageDataName.Add("CardType")
            m_PackageDataName.Add("SsfcRoomNo")
            m_PackageDataName.Add("SsfcFloorNo")
            m_PackageDataName.Add("SsfcBuildingNo")
            m_PackageDataName.Add("SsfcAreaNo")
            m_PackageDataName.Add("SsfcSecurityLevel")
            m_PackageDataName.Add("SsfcDiscriminationCode")
            m_PackageDataName.Add("SsfcCompanyCode")
            m_PackageDataName.Add("LegicPidIdStamp")
            m_PackageDataName.Add("LegicPidPidLength")
            m_PackageDataName.Add("Mifarekey1")
            m_PackageDataName.Add("Mifarekey2")
            m_PackageDataName.Add("MifareBlockNo")
            m_PackageDataName.Add("MifareKeyNo")
            m_PackageDataName.Add("HidClassIdBlockNumber")
            m_PackageDataName.Add("HidClassIdLength")
            m_PackageDataName.Add("HidClassStartPosition")
            m_PackageDataName.Add("BioActionSetting")
            m_PackageDataName.Add("BioAlarmSound")
            m_PackageDataName.Add("BioSecurityLevel")
            m_PackageDataName.Add("BioAuthDeviceType")
        End Sub
        ''' <summary>
        ''' Builds one data line of 23 tab-separated columns in the header's order, with no trailing
        ''' tab and no line break. Empty or Nothing values are replaced by fixed defaults, so every
        ''' line has the same column count.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim sb As System.Text.StringBuilder
            sb = New System.Text.StringBuilder
            ' This writes back to the object, so after the call DeviceAuthMethod reads "None". An
            ' empty text is not replaced and is written as an empty first column.
            If (DeviceAuthMethod Is Nothing) Then
                DeviceAuthMethod = DeviceAuthMethod_None
            End If
            sb.Append(Me.DeviceAuthMethod + vbTab)
            With Me.CardAuthSetting
                ' Empty or Nothing values are written as "CardOnly".
                If String.IsNullOrEmpty(.CardActionSetting) Then
                    sb.Append("CardOnly" & vbTab)
                Else
                    sb.Append(.CardActionSetting + vbTab)
                End If
                ' Empty values are written as "Felica". The stored CardType stays empty, so
                ' IsFelica and AuthDataType, which read the stored text, still return False and
                ' None.
                If String.IsNullOrEmpty(.CardType) Then
                    sb.Append("Felica" & vbTab)
                Else
                    sb.Append(.CardType + vbTab)
                End If
                ' Inside this With, the leading dot resolves against CardAuthSetting, so this
                ' refers to CardAuthSetting.CardAuthAttributeSetting.
                With .CardAuthAttributeSetting
                    With .Ssfc
                        ' RoomNo, FloorNo, BuildingrNo, AreaNo and SecurityLevel each default to
                        ' "0" when empty.
                        If String.IsNullOrEmpty(.RoomNo) Then
                            sb.Append("0" & vbTab)
                        Else
                            sb.Append(.RoomNo + vbTab)
                        End If
                        If String.IsNullOrEmpty(.FloorNo) Then
                            sb.Append("0" & vbTab)
                        Else
                            sb.Append(.FloorNo + vbTab)
                        End If
                        If String.IsNullOrEmpty(.BuildingrNo) Then
                            sb.Append("0" & vbTab)
                        Else
                            sb.Append(.BuildingrNo + vbTab)
                        End If
                        If String.IsNullOrEmpty(.AreaNo) Then
                            sb.Append("0" & vbTab)
                        Else
                            sb.Append(.AreaNo + vbTab)
                        End If
                        If String.IsNullOrEmpty(.SecurityLevel) Then
                            sb.Append("0" & vbTab)
                        Else
                            sb.Append(.SecurityLevel + vbTab)
                        End If
                        ' The discrimination codes are joined with ":" into one column; codes "A",
                        ' "B" and "C" give "A:B:C". An empty list leaves the column empty. An
                        ' empty first code keeps the joined text empty, so the next code is added
                        ' without a leading colon: "" then "B" gives "B".
                        Dim sbString As String = String.Empty
                        If .DiscriminationCodeList.Count = 0 Then
                            sb.Append("" & vbTab)
                        Else
                            For iCount As Integer = 0 To .DiscriminationCodeList.Count - 1
                                If sbString.Length > 0 Then
                                    sbString = sbString + ":" + .DiscriminationCodeList(iCount).DiscriminationCode
                                Else
                                    sbString = .DiscriminationCodeList(iCount).DiscriminationCode
                                End If
                            Next
                            sb.Append(sbString + vbTab)
                        End If
                        ' An empty company code still writes its tab, which keeps the later
                        ' columns in place.
                        If String.IsNullOrEmpty(.CompanyCode) Then
                            sb.Append("" & vbTab)
                        Else
                            sb.Append(.CompanyCode + vbTab)
                        End If
                    End With

                    With .LegicPid
                        ' IdStamp and PidLength default to "0".
                        If String.IsNullOrEmpty(.IdStamp) Then
                            sb.Append("0" & vbTab)
                        Else
                            sb.Append(.IdStamp + vbTab)
                        End If
                        If String.IsNullOrEmpty(.PidLength) Then
                            sb.Append("0" & vbTab)
                        Else
                            sb.Append(.PidLength + vbTab)
                        End If
                    End With
                    With .MifarePid
                        ' The two keys default to empty columns, BlockNo to "0" and KeyNo to "1".
                        If String.IsNullOrEmpty(.MifareKey1) Then
                            sb.Append("" & vbTab)
                        Else
                            sb.Append(.MifareKey1 + vbTab)
                        End If
                        If String.IsNullOrEmpty(.MifareKey2) Then
                            sb.Append("" & vbTab)
                        Else
                            sb.Append(.MifareKey2 + vbTab)
                        End If
                        If String.IsNullOrEmpty(.BlockNo) Then
                            sb.Append("0" & vbTab)
                        Else
                            sb.Append(.BlockNo + vbTab)
                        End If
                        If String.IsNullOrEmpty(.KeyNo) Then
                            sb.Append("1" & vbTab)
                        Else
                            sb.Append(.KeyNo + vbTab)
                        End If
                    End With
                    With .HidIClass
                        '.IdBlockNumber is 6(const). Now use string(6) for
                        sb.Append("6" & vbTab)
                        ' IdLength defaults to "8". It sits between the two fixed HidIClass
                        ' columns.
                        If String.IsNullOrEmpty(.IdLength) Then
                            sb.Append("8" & vbTab)
                        Else
                            sb.Append(.IdLength + vbTab)
                        End If
                        '.StartPosition is 0(const). Now use string(0) for
                        sb.Append("0" & vbTab)
                    End With

                End With
            End With
            With Me.BiometricAuthSetting
                ' The biometric defaults are "OneOnMulti" for the action, "On" for the alarm, "3"
                ' for the security level and "Au102" for the device type.
                If String.IsNullOrEmpty(.BioActionSetting) Then
                    sb.Append("OneOnMulti" & vbTab)
                Else
                    sb.Append(.BioActionSetting + vbTab)
                End If
                If String.IsNullOrEmpty(.AlarmSound) Then
                    sb.Append("On" & vbTab)
                Else
                    sb.Append(.AlarmSound + vbTab)
                End If
                If String.IsNullOrEmpty(.SecurityLevel) Then
                    sb.Append("3" & vbTab)
                Else
                    sb.Append(.SecurityLevel + vbTab)
                End If
                If String.IsNullOrEmpty(.BiometricAuthDeviceType) Then
                    ' No tab is added after the last column, which matches the header, where the
                    ' final name also has none.
                    sb.Append("Au102")
                Else
                    sb.Append(.BiometricAuthDeviceType)
                End If
            End With
            Return sb.ToString
        End Function
    End Class

End Namespace
