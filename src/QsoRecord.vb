Public Class QsoRecord
    Public TimeOfContact As String       '170250
    Public Callsign As String
    Public ReportReceived As String       '59
    Public ReportSent As String       '59
    Public Mode As String       'SSB
    Public Extension As String        'O
    Private _date As String      '19920307

    Public Property [Date]() As String
        Get
            Return _date
        End Get

        Set(ByVal value As String)
            If Integer.Parse(value.Substring(0, 2)) < 25 Then
                _date = "20" + value
            Else
                _date = "19" + value
            End If
        End Set
    End Property

    Private _band As String

    Public Property Band() As String
        Get
            Return _band
        End Get
        Set(value As String)
            Select Case value
                Case "432"
                    _band = "70CM"
                Case "222"
                    _band = "1.25M"
                Case "145"
                    _band = "2M"
                Case "28"
                    _band = "10M"
                Case "24"
                    _band = "12M"
                Case "21"
                    _band = "15M"
                Case "18"
                    _band = "17M"
                Case "14"
                    _band = "20M"
                Case "10"
                    _band = "30M"
                Case "7"
                    _band = "40M"
                Case "3.5"
                    _band = "80M"
                Case "1.8"
                    _band = "160M"
            End Select
        End Set
    End Property

    Private _qslSent As String

    Property QslSent() As String       'Y, N, I
        Get
            Return _qslSent
        End Get
        Set(value As String)
            _qslSent = value
        End Set
    End Property


    Private _qslRcvd As String

    Property QslReceived() As String       'Y, N, I, R, V
        Get
            Return _qslRcvd
        End Get
        Set(value As String)
            _qslRcvd = value
        End Set
    End Property

    '%xVy
    'V >= 2    ' QSL sent ?  ( 0: no,  2: yes,  4: ignore)
    'Y % 2     ' QSL rcvd ?  ( 0: no,  1: yes,  2: reply,  3: confirmed, 4: ignore )

    Public Property QslStatus() As Integer

        Get
            Dim x As Integer = 0
            If _qslSent = "Y" Then
                x = x + 2
            End If
            If _qslRcvd = "Y" Then
                x = x + 1
            End If
            Return x
        End Get

        Set(ByVal value As Integer)
            Select value
                Case 0
                    _qslSent = "N"
                    _qslRcvd = "N"
                Case 2
                    _qslSent = "Y"
                    _qslRcvd = "R"
                Case 1
                    _qslSent = "N"
                    _qslRcvd = "Y"
                Case 3, 5, 6
                    _qslSent = "Y"
                    _qslRcvd = "Y"
                Case 4
                    _qslSent = "I"
                    _qslRcvd = "I"
            End Select
        End Set

    End Property

End Class
