
' Holds the import limit settings: a limit mode from Constant.Fixed.ELimit, a maximum row count
' and two list row counts. All of them are plain values exposed through get/set properties, and
' Copy duplicates them.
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

        ''' <summary>
        ''' All four fields are value types (an enum and Integers), so changing the copy never
        ''' affects the source.
        ''' </summary>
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



        ''' <summary>
        ''' Unset fields default to 0. For Limit that is the ELimit value 0.
        ''' </summary>
        Private myLimit As Constant.Fixed.ELimit
        Private myLimitMaxRowCount As Integer
        Private myListStartRowCount As Integer
        Private myListSelectRowCount As Integer
    End Class
End Namespace
