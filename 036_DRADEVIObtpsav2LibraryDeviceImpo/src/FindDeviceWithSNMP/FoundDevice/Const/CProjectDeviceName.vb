' Defines the fixed device-name strings used by the device-finding code, in three groups: short
' project names, product names and detailed model names. Every member is a Public Shared String
' field, read through the class without an instance. Six product-name fields take their value from
' the project-name fields above them instead of a literal, so each of those pairs stays equal as
' long as the initialisers are left as they are.
Namespace FindDeviceWithSNMP.FoundDevice.Const
#Region " Using "

#End Region

    ''' <summary>
    ''' Several fields hold the same text. DV_ARMADA, DV_NAME_ARMADA and DV_DETAIL_NAME_ARMADA all
    ''' hold "ARMADA", and DV_NAME_TSS2 and DV_DETAIL_NAME_TSS2 both hold "TSS2". A string that
    ''' matches one of them therefore cannot show which group it came from.
    ''' </summary>
    Public Class CProjectDeviceName

        ''' <summary>
        ''' Six of these nine project names are copied into DV_NAME_ fields below. DV_ARMADA is
        ''' matched there by a separate literal, and DV_RHEIN and DV_MULTI have no product-name
        ''' twin.
        ''' </summary>
        Public Shared DV_ARMADA As String = "ARMADA"
        Public Shared DV_RHEIN As String = "Rhein"
        Public Shared DV_RHEIN1 As String = "Rhein1"
        Public Shared DV_RHEIN3 As String = "Rhein3"
        Public Shared DV_RHEIN1_5 As String = "Rhein1_5"
        Public Shared DV_RHEIN1_FIERY As String = "Rhein1_Fiery"
        Public Shared DV_LAPLATA As String = "LaPlata"
        Public Shared DV_MULTI As String = "Multi"
        Public Shared DV_TIGRISPH1 As String = "TigrisPh1"

        '2013/03/06 ------------------------------------------------------------

        Public Shared DV_NAME_PI3502 As String = "PI3502"
        Public Shared DV_NAME_CN3101E As String = "CN3101E"
        Public Shared DV_NAME_CN3102Pro As String = "CN3102Pro"
        Public Shared DV_NAME_DI3510 As String = "DI3510"
        Public Shared DV_NAME_TSS2 As String = "TSS2"
        Public Shared DV_NAME_ARMADA As String = "ARMADA"
        Public Shared DV_NAME_A4MFCS As String = "A4MFCS"
        Public Shared DV_NAME_NDL3S4S As String = "NDL3S4S"
        ''' <summary>
        ''' Shared field initialisers run in declaration order, so these six copies depend on their
        ''' DV_ sources being declared above them; placed above their sources, they would read
        ''' Nothing. The copy is taken once, when the class is initialised, so a later assignment to
        ''' DV_RHEIN1 leaves DV_NAME_Rhein1 holding "Rhein1".
        ''' </summary>
        Public Shared DV_NAME_Rhein1 As String = DV_RHEIN1
        Public Shared DV_NAME_Rhein1_Fiery As String = DV_RHEIN1_FIERY
        Public Shared DV_NAME_LaPlata As String = DV_LAPLATA
        Public Shared DV_NAME_Rhein3 As String = DV_RHEIN3
        Public Shared DV_NAME_Rhein1_5 As String = DV_RHEIN1_5
        Public Shared DV_NAME_TigrisPh1 As String = DV_TIGRISPH1


        ''' <summary>
        ''' Many detailed names share prefixes. StartsWith("Di351") matches Di351, Di351f, Di3510
        ''' and Di3510f, so only exact comparison tells these fields apart.
        ''' </summary>
        Public Shared DV_DETAIL_NAME_Di351 As String = "Di351"
        Public Shared DV_DETAIL_NAME_Di251 As String = "Di251"
        Public Shared DV_DETAIL_NAME_Di200 As String = "Di200"
        Public Shared DV_DETAIL_NAME_Di351f As String = "Di351f"
        Public Shared DV_DETAIL_NAME_Di251f As String = "Di251f"
        Public Shared DV_DETAIL_NAME_Di200f As String = "Di200f"
        Public Shared DV_DETAIL_NAME_NTS1 As String = "NTS1"
        Public Shared DV_DETAIL_NAME_NTS2 As String = "NTS2"
        Public Shared DV_DETAIL_NAME_NTS12HTSS2 As String = "NTS12HTSS2"
        Public Shared DV_DETAIL_NAME_NTS12H1 As String = "NTS12H1"
        Public Shared DV_DETAIL_NAME_NTS12H2 As String = "NTS12H2"
        Public Shared DV_DETAIL_NAME_NTS12H3 As String = "NTS12H3"
        '-------------------------------------------------------------------------------------

        '2013/02/22 ------------------------------------------------------------

        Public Shared DV_DETAIL_NAME_Di3510 As String = "Di3510"
        Public Shared DV_DETAIL_NAME_Di3010 As String = "Di3010"
        Public Shared DV_DETAIL_NAME_Di2510 As String = "Di2510"
        Public Shared DV_DETAIL_NAME_Di2010 As String = "Di2010"
        Public Shared DV_DETAIL_NAME_Di1810 As String = "Di1810"

        Public Shared DV_DETAIL_NAME_Di3510f As String = "Di3510f"
        Public Shared DV_DETAIL_NAME_Di3010f As String = "Di3010f"
        Public Shared DV_DETAIL_NAME_Di2510f As String = "Di2510f"
        Public Shared DV_DETAIL_NAME_Di2010f As String = "Di2010f"
        Public Shared DV_DETAIL_NAME_Di1810f As String = "Di1810f"

        Public Shared DV_DETAIL_NAME_TSS2 As String = "TSS2"

        Public Shared DV_DETAIL_NAME_ARMADA As String = "ARMADA"

        ''' <summary>
        ''' The parenthesised suffix is part of the string itself, so a value matches only if it
        ''' includes the parentheses. The product name "A4MFCS" equals none of the detailed A4MFCS
        ''' values.
        ''' </summary>
        Public Shared DV_DETAIL_NAME_A4MFCS_81 As String = "A4MFCS(81)"
        Public Shared DV_DETAIL_NAME_A4MFCS_82 As String = "A4MFCS(82)"
        Public Shared DV_DETAIL_NAME_A4MFCS_83 As String = "A4MFCS(83)"
        Public Shared DV_DETAIL_NAME_A4MFCS_84 As String = "A4MFCS(84)"

        Public Shared DV_DETAIL_NAME_A4MFCS_81G As String = "A4MFCS(81G)"
        Public Shared DV_DETAIL_NAME_A4MFCS_82G As String = "A4MFCS(82G)"
        Public Shared DV_DETAIL_NAME_A4MFCS_83G As String = "A4MFCS(83G)"
        Public Shared DV_DETAIL_NAME_A4MFCS_84G As String = "A4MFCS(84G)"


        ''' <summary>
        ''' Each NDL value begins with NDL3S or NDL4S. The combined "NDL3S4S" in DV_NAME_NDL3S4S is
        ''' not a prefix of any of them.
        ''' </summary>
        Public Shared DV_DETAIL_NAME_NDL3S_85 As String = "NDL3S(85)"
        Public Shared DV_DETAIL_NAME_NDL3S_86 As String = "NDL3S(86)"
        Public Shared DV_DETAIL_NAME_NDL3S_87 As String = "NDL3S(87)"
        Public Shared DV_DETAIL_NAME_NDL3S_88 As String = "NDL3S(88)"

        Public Shared DV_DETAIL_NAME_NDL4S_89 As String = "NDL4S(89)"
        Public Shared DV_DETAIL_NAME_NDL4S_90 As String = "NDL4S(90)"
        Public Shared DV_DETAIL_NAME_NDL4S_91 As String = "NDL4S(91)"
        Public Shared DV_DETAIL_NAME_NDL4S_92 As String = "NDL4S(92)"

        Public Shared DV_DETAIL_NAME_NDL3S_85G As String = "NDL3S(85G)"
        Public Shared DV_DETAIL_NAME_NDL3S_86G As String = "NDL3S(86G)"
        Public Shared DV_DETAIL_NAME_NDL3S_87G As String = "NDL3S(87G)"
        Public Shared DV_DETAIL_NAME_NDL3S_88G As String = "NDL3S(88G)"

        Public Shared DV_DETAIL_NAME_NDL4S_89G As String = "NDL4S(89G)"
        Public Shared DV_DETAIL_NAME_NDL4S_90G As String = "NDL4S(90G)"
        Public Shared DV_DETAIL_NAME_NDL4S_91G As String = "NDL4S(91G)"
        Public Shared DV_DETAIL_NAME_NDL4S_92G As String = "NDL4S(92G)"

        Public Shared DV_DETAIL_NAME_NDL4S_89J As String = "NDL4S(89J)"
        Public Shared DV_DETAIL_NAME_NDL4S_90J As String = "NDL4S(90J)"
        Public Shared DV_DETAIL_NAME_NDL4S_91J As String = "NDL4S(91J)"
        Public Shared DV_DETAIL_NAME_NDL4S_92J As String = "NDL4S(92J)"

        Public Shared DV_DETAIL_NAME_Rhein1 As String = "Rhein1"
        Public Shared DV_DETAIL_NAME_Rhein1_Fiery As String = "Rhein1_Fiery"
        ''' <summary>
        ''' These two values contain a space ("La Plata1"), while DV_LAPLATA holds "LaPlata" without
        ''' one, so the project name is not a prefix of its detailed names.
        ''' </summary>
        Public Shared DV_DETAIL_NAME_LaPlata1 As String = "La Plata1"
        Public Shared DV_DETAIL_NAME_LaPlata2 As String = "La Plata2"
        Public Shared DV_DETAIL_NAME_Rhein3 As String = "Rhein3"
        Public Shared DV_DETAIL_NAME_Rhein1_5 As String = "Rhein1_5"

        Public Shared DV_DETAIL_NAME_TigrisPh1_1_35ppm As String = "TigrisPh1_1(35ppm)"
        Public Shared DV_DETAIL_NAME_TigrisPh1_2_25ppm As String = "TigrisPh1_2(25ppm)"
        Public Shared DV_DETAIL_NAME_TigrisPh1_2_5_20ppm As String = "TigrisPh1_2.5(20ppm)"

        ''' <summary>
        ''' These nine values spell PH1 in capitals although the field names use Ph1, so a
        ''' case-sensitive compare must use the capitalised text. They form three Pr, Sc and Fu
        ''' groups, one for each of the 35ppm, 25ppm and 20ppm suffixes.
        ''' </summary>
        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Pr_35ppm As String = "TigrisNECPH1_Pr(35ppm)"
        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Sc_35ppm As String = "TigrisNECPH1_Sc(35ppm)"
        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Fu_35ppm As String = "TigrisNECPH1_Fu(35ppm)"

        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Pr_25ppm As String = "TigrisNECPH1_Pr(25ppm)"
        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Sc_25ppm As String = "TigrisNECPH1_Sc(25ppm)"
        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Fu_25ppm As String = "TigrisNECPH1_Fu(25ppm)"

        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Pr_20ppm As String = "TigrisNECPH1_Pr(20ppm)"
        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Sc_20ppm As String = "TigrisNECPH1_Sc(20ppm)"
        Public Shared DV_DETAIL_NAME_TigrisNECPh1_Fu_20ppm As String = "TigrisNECPH1_Fu(20ppm)"

    End Class

End Namespace
