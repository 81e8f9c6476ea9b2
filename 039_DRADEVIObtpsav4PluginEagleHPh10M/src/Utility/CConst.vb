' Holds the identifiers of the scan-detail setting controls. These are the three overlay groups D,
' P and S, then the header/footer, PDF/A, linearized PDF and signature settings.
Namespace Utility
    Public Class CConst

        ''' <summary>
        ''' The settings of the scan-detail dialog (FScanSetting), one for each of its setting
        ''' controls and named like it.
        ''' </summary>
        Public Enum TypeProgramKey
            ''' <summary>
            ''' Members take no explicit values, so they count up from 0 in declaration order. This
            ''' one is 0, ctlOverLay_P is 9, ctlOverLay_S 21, ctlHeaderFooter 33 and
            ''' ctlSignatureSetting 36. Inserting a member renumbers every one after it.
            ''' </summary>
            ctlOverLay_D_PrintPage
            ctlOverLay_D_Color
            ctlOverLay_D_FontSize
            ctlOverLay_D_FontType
            ctlOverLay_D_PrintPos
            ctlOverLay_D_SetAdjustLR
            ctlOverLay_D_AmountAdjustLR
            ctlOverLay_D_SetAdjustTB
            ctlOverLay_D_AmountAdjustTB
            ''' <summary>
            ''' The P and S groups open with a member for the whole group, while the D group starts
            ''' directly with its items.
            ''' </summary>
            ctlOverLay_P
            ctlOverLay_P_PageKind
            ctlOverLay_P_StartPage
            ctlOverLay_P_StartChapter
            ctlOverLay_P_Color
            ctlOverLay_P_FontSize
            ctlOverLay_P_FontType
            ctlOverLay_P_PrintPos
            ctlOverLay_P_SetAdjustLR
            ctlOverLay_P_AmountAdjustLR
            ctlOverLay_P_SetAdjustTB
            ctlOverLay_P_AmountAdjustTB
            ctlOverLay_S
            ctlOverLay_S_TypeSelect
            ctlOverLay_S_StampType
            ctlOverLay_S_StampTypeUser
            ctlOverLay_S_Color
            ctlOverLay_S_PrintPage
            ctlOverLay_S_FontSize
            ctlOverLay_S_PrintPos
            ctlOverLay_S_SetAdjustLR
            ctlOverLay_S_AmountAdjustLR
            ctlOverLay_S_SetAdjustTB
            ctlOverLay_S_AmountAdjustTB
            ctlHeaderFooter
            ctlPdf_A
            ctlLinearizedPdf
            ctlSignatureSetting
        End Enum

    End Class
End Namespace
