''' <summary>
''' Converts typed text to integers, decimals, dates and opaque ARGB colours, and formats numbers
''' back to text. Parsers never throw on bad input but return a fallback: zero, the given default
''' date, or opaque black. Zero formats as an empty string. SPC_ConvDate parses each date part
''' through SPC_ConvInteger.
''' </summary>
Module ModConversion

    Function SPC_ConvInteger(vTexte As String) As Integer

        Dim vResult As Integer

        If Integer.TryParse(vTexte,
                            vResult) Then

            Return vResult

        Else

            Return 0

        End If

    End Function

    ''' <summary>
    ''' Spaces are stripped as digit-group marks and commas become CDecimalSeparator, so "1 234,5"
    ''' parses as 1234.5; empty, null or unparseable text gives 0.
    ''' </summary>
    Function SPC_ConvDécimal(vTexte As String) As Decimal

        Dim vResult As Decimal

        ' remplace le séparateur français par le séparatuer anglais

        If String.IsNullOrEmpty(vTexte) OrElse
           Not Decimal.TryParse(vTexte.
                                Replace(" ", String.Empty).
                                Replace(",", CDecimalSeparator),
                                vResult) Then

            Return 0

        Else

            Return vResult

        End If

    End Function

    Function SPC_ConvDate(vTexte As String,
                          vDéfaut As Date) As Date

        Dim vCumul As Integer
        Dim vNbr() As Integer = New Integer(2) {}
        Dim vStr() As String

        ' The default loses its time part, and every Exit Function below returns it.
        SPC_ConvDate = vDéfaut.Date

        If String.IsNullOrEmpty(vTexte) Then Exit Function

        vStr = vTexte.
               Replace("-",
                       "/").
               Split(New String() {"/"},
                     StringSplitOptions.None)

        ' Forcing three slots drops extra parts and pads missing ones with Nothing, which
        ' SPC_ConvInteger turns into 0 for the range checks to reject.
        Array.Resize(vStr,
                     3)

        For vLoop As Integer = 0 To vStr.Length - 1

            vNbr(vLoop) = SPC_ConvInteger(vStr(vLoop))

        Next

        ' Year is checked before month and month before day, so Date.DaysInMonth only gets a year
        ' of 1900 to 2099 and a month of 1 to 12; "31/2/2024" fails the day test and returns the
        ' default.
        vCumul = vNbr(2)

        If vCumul < 1900 OrElse
           vCumul > 2099 Then Exit Function

        vCumul = vNbr(1)

        If vCumul < 1 OrElse
           vCumul > 12 Then Exit Function

        vCumul = vNbr(0)

        If vCumul < 1 OrElse
           vCumul > Date.DaysInMonth(vNbr(2),
                                     vNbr(1)) Then

            Exit Function

        Else

            Return New Date(vNbr(2),
                            vNbr(1),
                            vNbr(0)).Date

        End If

    End Function

    Function SPC_FormatInteger(vNombre As Integer) As String

        Return If(vNombre = 0,
                  String.Empty,
                  vNombre.
                       ToString("#,0")).
               Trim

    End Function

    Function SPC_FormatDécimal(vNombre As Decimal) As String

        Return If(vNombre = 0,
                  String.Empty,
                  vNombre.
                       ToString("#,0.00").
                       Replace(CDecimalSeparator,
                               ",")).
               Trim

    End Function

    Function SPC_FormatDécimal(vNombre As Decimal,
                               vVirgule As Integer) As String

        If vNombre = 0 Then Return String.Empty

        ' Doubled braces are literal, so vVirgule = 3 builds "{0:# ##0.000}"; the space in that
        ' pattern is copied as a literal character.
        Return String.Format($"{{0:# ##0.{New String("0",
                                                     vVirgule)}}}",
                             vNombre).
               Replace(CDecimalSeparator,
                       ",")

    End Function

    Function SPC_ConvARGB(vTexte As String) As Integer

        Dim vResult As Integer

        ' The leading zero lets empty or null text parse as 0. ORing in &HFF000000 forces full
        ' alpha, so "FF8800" gives &HFFFF8800 and failures give opaque black.
        If Integer.TryParse($"0{vTexte}",
                            System.Globalization.NumberStyles.HexNumber,
                            Nothing,
                            vResult) Then

            Return vResult Or &HFF000000

        Else

            Return &HFF000000

        End If

    End Function

End Module
