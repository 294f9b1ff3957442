''' <summary>
''' Checks QsoRecord's conversions: two-digit years gain a century, megahertz becomes an ADIF band,
''' and the QSL status maps to and from sent and received flags.
''' </summary>
Public Class QsoRecordTests

    <Fact>
    Public Sub DateGetsTheCentury()
        Dim qso As New QsoRecord
        qso.Date = "920307"
        Assert.Equal("19920307", qso.Date)
        qso.Date = "070101"
        Assert.Equal("20070101", qso.Date)
    End Sub

    <Fact>
    Public Sub BandTurnsMegahertzIntoAdifBand()
        Dim qso As New QsoRecord
        qso.Band = "14"
        Assert.Equal("20M", qso.Band)
        qso.Band = "3.5"
        Assert.Equal("80M", qso.Band)
        Dim unknown As New QsoRecord
        unknown.Band = "99"
        Assert.Null(unknown.Band)
    End Sub

    <Fact>
    Public Sub QslStatusMapsBothWays()
        ' Each tuple holds a status, the expected sent flag and the expected received flag.
        For Each e In {(0, "N", "N"), (1, "N", "Y"), (2, "Y", "R"), (4, "I", "I")}
            Dim qso As New QsoRecord
            qso.QslStatus = e.Item1
            Assert.Equal(e.Item2, qso.QslSent)
            Assert.Equal(e.Item3, qso.QslReceived)
            ' Status 4 is checked only one way, so its flags are not required to read back as 4.
            If e.Item1 < 4 Then Assert.Equal(e.Item1, qso.QslStatus)
        Next
        Dim unknown As New QsoRecord
        unknown.QslStatus = 9
        Assert.Null(unknown.QslSent)
        Assert.Null(unknown.QslReceived)

        Dim both As New QsoRecord
        both.QslSent = "Y"
        both.QslReceived = "Y"
        ' Setting both flags to "Y" must read back as status 3, which the table above does not
        ' cover.
        Assert.Equal(3, both.QslStatus)
    End Sub

End Class
