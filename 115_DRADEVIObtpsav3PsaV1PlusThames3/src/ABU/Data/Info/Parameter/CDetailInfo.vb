' Holds one detail record: scalar string settings plus six fixed arrays of five strings each,
' Group and RelayStation1 through RelayStation5. The constructor runs SetDefault, which blanks
' every scalar and every array element, and SetDefault can be called again to reset an instance in
' place. Equals compares the scalars first and then each array element by element. Copy creates a
' fresh instance and fills it through CopyToObject, which writes element values into the target's
' own arrays, so the source and the copy never share an array.
Namespace ABU.Data.Info.Parameter
#Region "[ CDetailInfo ] ---------------------"
    Public Class CDetailInfo
        Public G4OnOff As String
        Public G4Protocol As String
        Public RateType As String
        Public Width As String
        Public ModemAbi As String
        Public Quality As String
        Public V34Function As String
        Public V8Function As String
        ''' <summary>
        ''' New String(4) {} allocates indices 0 through 4, five slots; every loop below takes its
        ''' bound from UBound of this instance's array, not from a fixed count.
        ''' </summary>
        Public Group() As String = New String(4) {}
        Public RelayStationCount As String
        Public RelayStation1() As String = New String(4) {}
        Public RelayStation2() As String = New String(4) {}
        Public RelayStation3() As String = New String(4) {}
        Public RelayStation4() As String = New String(4) {}
        Public RelayStation5() As String = New String(4) {}
        Public DeptCode As String
        Public RelayCode As String
        Public ReportImage As String

        Sub New()
            SetDefault()
        End Sub

        ''' <summary>
        ''' Clears values rather than allocating new arrays, so array instances already handed out
        ''' stay the same objects and simply read as empty strings afterwards.
        ''' </summary>
        Public Sub SetDefault()
            Me.G4OnOff = ""
            Me.G4Protocol = ""
            Me.RateType = ""
            Me.Width = ""
            Me.ModemAbi = ""
            Me.Quality = ""
            Me.V34Function = ""
            Me.V8Function = ""
            Dim lngCnt As Integer
            ' UBound returns 4 for the five-slot arrays, so each loop visits indices 0, 1, 2, 3
            ' and 4.
            For lngCnt = 0 To UBound(Me.Group)
                Me.Group(lngCnt) = ""
            Next
            ' RelayStationCount is a string kept apart from the arrays; nothing here ties its
            ' value to how many RelayStation arrays hold data.
            Me.RelayStationCount = ""
            For lngCnt = 0 To UBound(Me.RelayStation1)
                Me.RelayStation1(lngCnt) = ""
            Next
            For lngCnt = 0 To UBound(Me.RelayStation2)
                Me.RelayStation2(lngCnt) = ""
            Next
            For lngCnt = 0 To UBound(Me.RelayStation3)
                Me.RelayStation3(lngCnt) = ""
            Next
            For lngCnt = 0 To UBound(Me.RelayStation4)
                Me.RelayStation4(lngCnt) = ""
            Next
            For lngCnt = 0 To UBound(Me.RelayStation5)
                Me.RelayStation5(lngCnt) = ""
            Next
            Me.DeptCode = ""
            Me.RelayCode = ""

            Me.ReportImage = ""
        End Sub

        ''' <summary>
        ''' Returns False at the first mismatch, scalar fields before arrays; a Nothing argument
        ''' throws NullReferenceException as soon as the first field is read.
        ''' </summary>
        Public Function Equals(ByVal oDetailInfo As CDetailInfo) As Boolean
            With oDetailInfo
                If Me.G4OnOff <> .G4OnOff Then
                    Return False
                End If
                If Me.G4Protocol <> .G4Protocol Then
                    Return False
                End If

                If Me.RateType <> .RateType Then
                    Return False
                End If
                If Me.Width <> .Width Then
                    Return False
                End If
                If Me.ModemAbi <> .ModemAbi Then
                    Return False
                End If
                If Me.Quality <> .Quality Then
                    Return False
                End If
                If Me.V34Function <> .V34Function Then
                    Return False
                End If
                If Me.V8Function <> .V8Function Then
                    Return False
                End If

                If Me.RelayStationCount <> .RelayStationCount Then
                    Return False
                End If

                If Me.DeptCode <> .DeptCode Then
                    Return False
                End If

                If Me.RelayCode <> .RelayCode Then
                    Return False
                End If

                If Me.ReportImage <> .ReportImage Then
                    Return False
                End If

                ' The bound comes from this instance's arrays: if the other instance's array has
                ' been replaced by a shorter one the indexing throws IndexOutOfRangeException, and
                ' extra elements in a longer one are ignored.
                Dim lngCnt As Integer
                For lngCnt = 0 To UBound(Me.Group)
                    If Me.Group(lngCnt) <> .Group(lngCnt) Then
                        Return False
                    End If
                Next

                For lngCnt = 0 To UBound(Me.RelayStation1)
                    If Me.RelayStation1(lngCnt) <> .RelayStation1(lngCnt) Then
                        Return False
                    End If
                Next
                For lngCnt = 0 To UBound(Me.RelayStation2)
                    If Me.RelayStation2(lngCnt) <> .RelayStation2(lngCnt) Then
                        Return False
                    End If
                Next
                For lngCnt = 0 To UBound(Me.RelayStation3)
                    If Me.RelayStation3(lngCnt) <> .RelayStation3(lngCnt) Then
                        Return False
                    End If
                Next
                For lngCnt = 0 To UBound(Me.RelayStation4)
                    If Me.RelayStation4(lngCnt) <> .RelayStation4(lngCnt) Then
                        Return False
                    End If
                Next
                For lngCnt = 0 To UBound(Me.RelayStation5)
                    If Me.RelayStation5(lngCnt) <> .RelayStation5(lngCnt) Then
                        Return False
                    End If
                Next

            End With

            Return True
        End Function

        ''' <summary>
        ''' The new instance's constructor has already built five-slot arrays, so CopyToObject can
        ''' fill them index by index.
        ''' </summary>
        Public Function Copy() As CDetailInfo
            Dim oChildInfo As New CDetailInfo
            Me.CopyToObject(oChildInfo)

            Return oChildInfo
        End Function

        ''' <summary>
        ''' Copies each array element by value into the target's existing arrays instead of
        ''' assigning the array references, so later edits to one instance's arrays leave the other
        ''' unchanged. The target's arrays must be at least as long as this instance's, the target
        ''' must not be Nothing, and the same object is returned.
        ''' </summary>
        Public Function CopyToObject(ByRef oDetailInfo As CDetailInfo) As CDetailInfo
            With oDetailInfo
                .G4OnOff = Me.G4OnOff
                .G4Protocol = Me.G4Protocol
                .RateType = Me.RateType
                .Width = Me.Width
                .ModemAbi = Me.ModemAbi
                .Quality = Me.Quality
                .V34Function = Me.V34Function
                .V8Function = Me.V8Function
                Dim lngCnt As Integer
                For lngCnt = 0 To UBound(Me.Group)
                    .Group(lngCnt) = Me.Group(lngCnt)
                Next
                .RelayStationCount = Me.RelayStationCount
                For lngCnt = 0 To UBound(Me.RelayStation1)
                    .RelayStation1(lngCnt) = Me.RelayStation1(lngCnt)
                Next
                For lngCnt = 0 To UBound(Me.RelayStation2)
                    .RelayStation2(lngCnt) = Me.RelayStation2(lngCnt)
                Next
                For lngCnt = 0 To UBound(Me.RelayStation3)
                    .RelayStation3(lngCnt) = Me.RelayStation3(lngCnt)
                Next
                For lngCnt = 0 To UBound(Me.RelayStation4)
                    .RelayStation4(lngCnt) = Me.RelayStation4(lngCnt)
                Next
                For lngCnt = 0 To UBound(Me.RelayStation5)
                    .RelayStation5(lngCnt) = Me.RelayStation5(lngCnt)
                Next
                .DeptCode = Me.DeptCode
                .RelayCode = Me.RelayCode

                .ReportImage = Me.ReportImage

            End With

            Return oDetailInfo
        End Function
    End Class
#End Region
End Namespace
