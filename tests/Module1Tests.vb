''' <summary>
''' Runs Main end to end on temporary files and compares the exact ADIF text. It also checks that
''' too few arguments print the usage text.
''' </summary>
Public Class Module1Tests

    <Fact>
    Public Sub MainConvertsRobexLogToAdif()
        Dim input = Path.GetTempFileName()
        Dim output = Path.GetTempFileName()
        ' The blank middle line must be skipped, and band 99 with QSL status 9 must drop BAND,
        ' QSL_SENT and QSL_RCVD from the second record.
        File.WriteAllText(input, "170250,OH2ABC,59,57,SSB,920307,14,3" & vbLf & vbLf & "0815,OH1XY,599,579,CW,070101,99,9" & vbLf)
        Module1.Main({input, output})
        Assert.Equal("ADIF export of a ROBEX log" & vbCrLf & "<EOH>" & vbCrLf &
                     "<CALL:6>OH2ABC <QSO_DATE:8>19920307 <TIME_ON:6>170250 <BAND:3>20M <MODE:3>SSB <RST_SENT:2>57 <RST_RCVD:2>59 <QSL_SENT:1>Y <QSL_RCVD:1>Y <EOR>" & vbCrLf &
                     "<CALL:5>OH1XY <QSO_DATE:8>20070101 <TIME_ON:4>0815 <MODE:2>CW <RST_SENT:3>579 <RST_RCVD:3>599 <EOR>" & vbCrLf,
                     File.ReadAllText(output))
        File.Delete(input)
        File.Delete(output)
    End Sub

    <Fact>
    Public Sub MainWithoutArgumentsPrintsUsage()
        Dim out As New StringWriter
        Console.SetOut(out)
        ' An empty array fails the length check, so Main returns before touching any file.
        Module1.Main({})
        Assert.StartsWith("Usage:", out.ToString())
    End Sub

End Class
