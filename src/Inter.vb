''' <summary>
''' Reads user text and data files in a culture-tolerant way. The number checks and the number
''' conversion each try a point decimal separator, then a comma, then the current culture, while
''' date conversion tries the current culture and then the invariant one. The checks only report
''' success and discard the parsed value, whereas EnSimple and EnDate return it and let their final
''' parse throw when every attempt fails. TestSepar guesses a text file's column separator from
''' character counts over its first lines.
''' </summary>
Module Inter

    'Verifie si un string est un nombre (avec separateur . , ou epace)
    Public Function EstNum(ByVal s As String) As Boolean
        Dim d As Double
        Dim j As System.Globalization.NumberFormatInfo

        'Provoquer le reset format nombre
        j = New System.Globalization.NumberFormatInfo
        j.NumberGroupSeparator = ""

        EstNum = Decimal.TryParse(s, Globalization.NumberStyles.AllowLeadingSign Or _
        Globalization.NumberStyles.AllowDecimalPoint Or _
        Globalization.NumberStyles.AllowExponent Or _
        Globalization.NumberStyles.AllowThousands, j, d)
        If Not EstNum Then
            ' The second attempt accepts a comma decimal, e.g. "-2,5"; the last one follows the
            ' current culture.
            j.NumberDecimalSeparator = ","
            EstNum = Decimal.TryParse(s, Globalization.NumberStyles.AllowLeadingSign Or _
            Globalization.NumberStyles.AllowDecimalPoint Or _
            Globalization.NumberStyles.AllowExponent Or _
            Globalization.NumberStyles.AllowThousands, j, d)
            If Not EstNum Then
                EstNum = Decimal.TryParse(s, Globalization.NumberStyles.AllowLeadingSign Or _
                Globalization.NumberStyles.AllowDecimalPoint Or _
                Globalization.NumberStyles.AllowExponent Or _
                Globalization.NumberStyles.AllowThousands, _
                Globalization.NumberFormatInfo.CurrentInfo, d)
            End If
        End If
    End Function

    'Verifie si un string est un nombre (avec separateur . ,)
    Public Function EstSimple(ByVal s As String) As Boolean
        Dim d As Double
        Dim j As System.Globalization.NumberFormatInfo

        'Provoquer le reset format nombre
        j = New System.Globalization.NumberFormatInfo
        j.NumberGroupSeparator = ""

        ' Same chain as EstNum, but the retries parse as Double, so "1e300", beyond the Decimal
        ' range, fails here yet passes the comma retry, whereas EstNum rejects it.
        EstSimple = Decimal.TryParse(s, Globalization.NumberStyles.AllowLeadingSign Or _
        Globalization.NumberStyles.AllowDecimalPoint Or _
        Globalization.NumberStyles.AllowExponent Or _
        Globalization.NumberStyles.AllowThousands, j, d)
        If Not EstSimple Then
            j.NumberDecimalSeparator = ","
            EstSimple = Double.TryParse(s, Globalization.NumberStyles.AllowLeadingSign Or _
            Globalization.NumberStyles.AllowDecimalPoint Or _
            Globalization.NumberStyles.AllowExponent Or _
            Globalization.NumberStyles.AllowThousands, j, d)
            If Not EstSimple Then
                EstSimple = Double.TryParse(s, Globalization.NumberStyles.AllowLeadingSign Or _
                Globalization.NumberStyles.AllowDecimalPoint Or _
                Globalization.NumberStyles.AllowExponent Or _
                Globalization.NumberStyles.AllowThousands, _
                Globalization.NumberFormatInfo.CurrentInfo, d)
            End If
        End If
    End Function

    'Converde un string en Double (avec separateur . , ou espace)
    Public Function EnSimple(ByVal s As String) As Single
        Dim d As Double
        Dim j As System.Globalization.NumberFormatInfo

        'Provoquer le reset format nombre
        j = New System.Globalization.NumberFormatInfo
        j.NumberGroupSeparator = ""

        ' Unlike the checks, these attempts allow no thousands separator, so "1,234" is read on
        ' the second try as 1.234.
        If Not Double.TryParse(s, Globalization.NumberStyles.AllowLeadingSign Or _
        Globalization.NumberStyles.AllowDecimalPoint Or _
        Globalization.NumberStyles.AllowExponent, j, d) Then
            j.NumberDecimalSeparator = ","
            If Not Double.TryParse(s, Globalization.NumberStyles.AllowLeadingSign Or _
            Globalization.NumberStyles.AllowDecimalPoint Or _
            Globalization.NumberStyles.AllowExponent, j, d) Then
                ' NumberStyles.Number in the current culture allows grouping and surrounding
                ' spaces but no exponent; Double.Parse throws a FormatException if this also
                ' fails.
                d = Double.Parse(s, Globalization.NumberStyles.Number, _
                Globalization.NumberFormatInfo.CurrentInfo)
            End If
        End If

        ' Narrowing to Single keeps about seven significant digits, e.g. 123456789 becomes
        ' 123456792.
        EnSimple = d

    End Function

    'Converde un string en Date
    Public Function EnDate(ByVal s As String) As Date
        Dim d As Date

        ' The invariant Parse throws if the text is still not a date.
        If Not Date.TryParse(s, d) Then d = DateTime.Parse(s, Globalization.DateTimeFormatInfo.InvariantInfo)

        EnDate = d

    End Function

    'Trouver le type de separateur (vrgule ?, point-virgule ?, tabulateur ?)
    Public Function TestSepar(ByVal f As String) As String
        Dim sp0, sp1, sp2, sp3 As Integer
        Dim ligne As String
        Dim lecture As System.IO.StreamReader
        Dim compt As Integer

        'Flux de donnees
        lecture = Nothing

        Try

            'Ouvrir en lecture
            lecture = New System.IO.StreamReader(f)

            'Lire la 1e ligne d'entete
            ligne = lecture.ReadLine()

            'Lecture des lignes suivantes
            Do While ligne IsNot Nothing And compt <= 100
                ' Split length minus one is the number of occurrences, e.g. "a;b;c" yields 2 for
                ' the semicolon.
                sp0 += ligne.Split(New Char() {"."}).Length - 1
                sp1 += ligne.Split(New Char() {","}).Length - 1
                sp2 += ligne.Split(New Char() {";"}).Length - 1
                sp3 += ligne.Split(New Char() {vbTab}).Length - 1
                compt += 1
                ligne = lecture.ReadLine()
            Loop

        Finally
            'Fermer le flux de donnees
            If Not lecture Is Nothing Then
                lecture.Dispose()
            End If
        End Try

        'Resultats
        If sp3 > sp1 And sp3 > sp2 Then
            TestSepar = vbTab
        ElseIf sp2 > sp1 And sp2 > sp3 Then
            TestSepar = ";"
        Else
            TestSepar = ","
        End If

    End Function

End Module
