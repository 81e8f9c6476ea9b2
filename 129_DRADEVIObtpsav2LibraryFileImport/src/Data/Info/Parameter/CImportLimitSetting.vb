' Holds how many rows of an import are taken: a limit mode and three row counts (maximum rows,
' list start row, selected list rows). SetV2DataObject reads the request's ImportLimitSetting,
' translates the mode from the request library's enum into this library's enum case by case, and
' copies the three counts unchanged. Copy duplicates all four fields into a new instance.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant
Imports V2Constant = DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant.Fixed

Namespace Data.Info.Parameter
    Public Class CImportLimitSetting
        Public Property Limit() As Constant.Fixed.ELimit
            Get
                Return myLimit
            End Get
            Set(ByVal value As Constant.Fixed.ELimit)
                myLimit = value
            End Set
        End Property
        Public Property LimitMaxRowCount() As Integer
            Get
                Return myLimitMaxRowCount
            End Get
            Set(ByVal value As Integer)
                myLimitMaxRowCount = value
            End Set
        End Property
        Public Property ListStartRowCount() As Integer
            Get
                Return myListStartRowCount
            End Get
            Set(ByVal value As Integer)
                myListStartRowCount = value
            End Set
        End Property
        Public Property ListSelectRowCount() As Integer
            Get
                Return myListSelectRowCount
            End Get
            Set(ByVal value As Integer)
                myListSelectRowCount = value
            End Set
        End Property

        Friend Function Copy() As Data.Info.Parameter.CImportLimitSetting
            Dim objImportLimitSetting As New Data.Info.Parameter.CImportLimitSetting
            With objImportLimitSetting
                .Limit = Me.Limit
                .LimitMaxRowCount = Me.LimitMaxRowCount
                .ListStartRowCount = Me.ListStartRowCount
                .ListSelectRowCount = Me.ListSelectRowCount
            End With

            Return objImportLimitSetting
        End Function

        Friend Sub SetV2DataObject(ByVal objRequest As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.CRequest)
            Dim objV2Parameter As DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter.CImportLimitSetting = objRequest.ImportLimitSetting
            ' Mapped by member name, so this does not rely on the two enums having the same
            ' numbers; a request mode outside these three leaves Limit as it was, which on a new
            ' object is the enum's zero value.
            Select Case objV2Parameter.Limit
                Case V2Constant.ELimit.LIMIT_NO
                    Me.Limit = Constant.Fixed.ELimit.LIMIT_NO
                Case V2Constant.ELimit.LIMIT_YES
                    Me.Limit = Constant.Fixed.ELimit.LIMIT_YES
                Case V2Constant.ELimit.LIST_SELECT
                    Me.Limit = Constant.Fixed.ELimit.LIST_SELECT
            End Select
            ' Counts pass through as they are, with no range check, so zero or negative values
            ' arrive unchanged.
            Me.LimitMaxRowCount = objV2Parameter.LimitMaxRowCount
            Me.ListStartRowCount = objV2Parameter.ListStartRowCount
            Me.ListSelectRowCount = objV2Parameter.ListSelectRowCount
        End Sub


        Private myLimit As Constant.Fixed.ELimit
        Private myLimitMaxRowCount As Integer
        Private myListStartRowCount As Integer
        Private myListSelectRowCount As Integer
    End Class
End Namespace
