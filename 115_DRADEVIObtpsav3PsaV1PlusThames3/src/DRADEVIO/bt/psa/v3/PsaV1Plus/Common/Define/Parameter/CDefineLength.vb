Namespace Global.DRADEVIO.bt.psa.v3.PsaV1Plus.Common.Define.Parameter

#Region "消去幅定義ファイル用　項目定義Class"
''' <summary>
''' Erase-length item definition, an entry of CDefineLengthCollection: flags plus the range that
''' limits its value, like CDefineLong with a CLengthSelectionRangeInfo.
''' </summary>
Public Class CDefineLength
    Public Enabled As Boolean
    Public ItemCheck As Boolean
    Public Necessary As Boolean
    Public SelectionRangeType As String
    Public LengthSelectionRangeInfo As New CLengthSelectionRangeInfo
End Class
#End Region

End Namespace
