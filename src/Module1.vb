''' <summary>
''' Reads the comma-separated log named by the first argument and turns each non-blank line into a
''' QsoRecord. It writes the record's fields as ADIF records to the file named by the second
''' argument. Values pass through QsoRecord's properties before output, so date, band and QSL text
''' are written as the record returns them.
''' </summary>
Module Module1

    'robexlog.txt, one QSO a line: time,call,RST rcvd,RST sent,mode,YYMMDD,band MHz,QSL status
    Sub Main(args As String())
        If args.Length < 2 Then
            Console.WriteLine("Usage: ConvertJALROBEX robexlog.txt output.adi")
            Return
        End If

        ' The whole output is built in memory and written once at the end.
        Dim adif As New StringBuilder("ADIF export of a ROBEX log" & vbCrLf & "<EOH>" & vbCrLf)
        For Each line As String In File.ReadAllLines(args(0))
            If line.Trim() = "" Then Continue For
            ' A line with fewer than eight fields, or a non-numeric eighth field, throws, and then
            ' no output file is written.
            Dim f() As String = line.Split(","c)
            Dim qso As New QsoRecord
            qso.TimeOfContact = f(0)
            qso.Callsign = f(1)
            qso.ReportReceived = f(2)
            qso.ReportSent = f(3)
            qso.Mode = f(4)
            qso.Date = f(5)
            qso.Band = f(6)
            qso.QslStatus = Integer.Parse(f(7))

            adif.Append(Field("CALL", qso.Callsign))
            adif.Append(Field("QSO_DATE", qso.Date))
            adif.Append(Field("TIME_ON", qso.TimeOfContact))
            adif.Append(Field("BAND", qso.Band))
            adif.Append(Field("MODE", qso.Mode))
            adif.Append(Field("RST_SENT", qso.ReportSent))
            adif.Append(Field("RST_RCVD", qso.ReportReceived))
            adif.Append(Field("QSL_SENT", qso.QslSent))
            adif.Append(Field("QSL_RCVD", qso.QslReceived))
            adif.Append("<EOR>" & vbCrLf)
        Next
        File.WriteAllText(args(1), adif.ToString())
    End Sub

    Private Function Field(name As String, value As String) As String
        ' Empty or Nothing values drop the whole tag; for example, band "99" yields Nothing, so no
        ' BAND tag appears.
        If String.IsNullOrEmpty(value) Then Return ""
        ' The length is the character count: "OH2ABC" becomes "<CALL:6>OH2ABC ".
        Return "<" & name & ":" & value.Length & ">" & value & " "
    End Function

End Module
