Namespace Data.Info.Parameter
    ''' <summary>How many records may be imported.</summary>
    Public Class CImportLimitSetting
        Public Property Limit() As Constant.Fixed.ELimit
        ''' <summary>The most records a Limited import takes.</summary>
        Public Property LimitMaxRowCount() As Integer
        ''' <summary>The most records a LIST import places from the first row.</summary>
        Public Property ListStartRowCount() As Integer
        ''' <summary>The most records a LIST import places from the selected row.</summary>
        Public Property ListSelectRowCount() As Integer
    End Class
End Namespace
