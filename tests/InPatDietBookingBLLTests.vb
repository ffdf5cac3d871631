Imports System.Globalization
Imports System.Threading
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports Xunit

Public Class InPatDietBookingBLLTests

    Private ReadOnly _bll As New InPatDietBookingBLL

    ''' <summary>
    ''' xUnit builds a new instance for every test, so the sample is reloaded before each one and no
    ''' test sees another's marks.
    ''' </summary>
    Public Sub New()
        LoadSample()
    End Sub

    Private Shared Function Item(ByVal slno As Integer, ByVal order As Integer) As DietItem
        ' Every item built here marks its row 'Y', dated 15/12/2026, by user N07.
        Return New DietItem With {.ListDbSlno = slno.ToString(), .DietBookOrders = order.ToString(), .DietMark = "Y", .DietMarkDate = "15/12/2026", .DietMarkUser = "N07"}
    End Function

    <Fact>
    Public Sub ListHoldsThatAdmissionsUnmarkedDietsOnly()
        Dim dt As DataTable = _bll.getDietPendingList("P001", "IP001")
        ' The sample holds twelve unmarked rows for this admission.
        Assert.Equal(12, dt.Rows.Count)
        For Each row As DataRow In dt.Rows
            Assert.Equal("IP001", row("IP_NO"))
            Assert.NotEqual(107, row("DB_SLNO"))
        Next
        Assert.Equal("Anita Menon", dt.Rows(0)("PTC_PTNAME"))
        Assert.Equal(34, dt.Rows(0)("PTN_YEARAGE"))
        ' An admission with nothing pending yields an empty table, not Nothing.
        Assert.Equal(0, _bll.getDietPendingList("P002", "IP002").Rows.Count)
    End Sub

    <Fact>
    Public Sub UpdateMarksKeyedRowsWithDateAndUser()
        Assert.True(_bll.UpdateDietPendingList(New List(Of DietItem) From {Item(101, 1), Item(101, 2)}))
        ' count(*) comes back as a 64-bit integer, hence 2L.
        Assert.Equal(2L, Scalar("SELECT count(*) FROM diet_booking WHERE db_slno = 101 AND dbc_mark = 'Y' AND dbd_markdate = '2026-12-15' AND dbc_markuser = 'N07'"))
        Dim dt As DataTable = _bll.getDietPendingList("P001", "IP001")
        ' Marking 2 of the 12 rows leaves 10. Ordering by db_slno then puts 102 first, because
        ' both 101 rows are gone.
        Assert.Equal(10, dt.Rows.Count)
        Assert.Equal(102, dt.Rows(0)("DB_SLNO"))
    End Sub

    <Fact>
    Public Sub UpdateWithAnUnknownKeyReturnsFalseAndSavesNothing()
        ' Key 999 matches no row, so the call returns False. The update of 101/1, already run, is
        ' rolled back and all twelve rows stay pending.
        Assert.False(_bll.UpdateDietPendingList(New List(Of DietItem) From {Item(101, 1), Item(999, 1)}))
        Assert.Equal(12, _bll.getDietPendingList("P001", "IP001").Rows.Count)
    End Sub

    <Fact>
    Public Sub ConvertToDateKeepsDayMonthYearWhateverTheCulture()
        Dim saved As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            ' German culture uses "." as its date separator, so without the invariant culture the
            ' result would be "05.12.2026".
            Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            Dim markDate As String = Nothing
            Call New GenFunction().ConvertToDate(New Date(2026, 12, 5), markDate, "dd/MM/yyyy")
            Assert.Equal("05/12/2026", markDate)
        Finally
            ' The culture is restored in Finally so that later tests on this thread keep their own
            ' culture.
            Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

End Class
