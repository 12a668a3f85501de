Imports System.Globalization
Imports System.Text

Namespace Common

    ''' <summary>
    ''' An amount in words for printed documents, e.g. 123.45 gives "One hundred twenty-three leva
    ''' and 45 stotinki" (English, Bulgaria), "Сто двадцать три рубля 45 копеек" (Russian, Russia),
    ''' "Сто двадесет и три лева и 45 стотинки" (Bulgarian). The whole part is written in words, the
    ''' cents as two digits. Words exist for English, Russian and Bulgarian (Macedonian uses
    ''' Bulgarian, Ukrainian Russian); other languages get English. The currency follows the
    ''' country.
    ''' </summary>
    Public NotInheritable Class NumberToText

        ''' <summary>
        ''' One set of currency word forms. English and Bulgarian use only One and Many, chosen by
        ''' "equals 1". Russian also uses Few and Gender. A Gender left at 0 means masculine units.
        ''' </summary>
        Private Class Currency
            Public Gender As Integer   ' 0 masculine, 1 feminine (Russian)
            Public One, Few, Many As String
            Public CentOne, CentFew, CentMany As String
        End Class

        Private Sub New()
        End Sub

        Public Shared Function Convert(ByVal amount As Double, ByVal language As CommonModule.TLanguage, ByVal country As CommonModule.TCountry) As String
            ' The absolute value is rounded to cents with halves going up, so 123.455 gives
            ' 123.46. whole is then 123 and cents is 46. A Double beyond the Decimal range makes
            ' CDec throw an OverflowException.
            Dim value As Decimal = Math.Round(CDec(Math.Abs(amount)), 2, MidpointRounding.AwayFromZero)
            Dim whole As Long = CLng(Math.Truncate(value))
            Dim cents As Integer = CInt((value - whole) * 100)
            Dim text As String
            ' Ukrainian shares the Russian words and Macedonian the Bulgarian ones. Every other
            ' language, including any added later, falls to the English branch.
            Select Case language
                Case CommonModule.TLanguage.Russian, CommonModule.TLanguage.Ukrainian
                    text = Russian(whole, cents, RussianCurrency(country))
                Case CommonModule.TLanguage.Bulgarian, CommonModule.TLanguage.Macedonian
                    text = Bulgarian(whole, cents, BulgarianCurrency(country))
                Case Else
                    text = English(whole, cents, EnglishCurrency(country))
            End Select
            ' The sign was removed by Math.Abs and is added back as a prefix before Capitalize.
            ' The capital letter therefore lands on "minus": -5 gives "Minus five dollars and 00
            ' cents".
            If amount < 0 Then text = "minus " & text
            Return Capitalize(text)
        End Function

        Private Shared Function Capitalize(ByVal text As String) As String
            If String.IsNullOrEmpty(text) Then Return text
            ' Only the first character is upper-cased, using the current culture, so Cyrillic text
            ' is handled too. The rest of the text is left unchanged.
            Return Char.ToUpper(text(0), CultureInfo.CurrentCulture) & text.Substring(1)
        End Function

        Private Shared Function Cents(ByVal value As Integer) As String
            ' Cents are always written as two digits: 5 gives "05" and 0 gives "00".
            Return value.ToString("00", CultureInfo.InvariantCulture)
        End Function

#Region "English"

        Private Shared ReadOnly EnOnes() As String = {"zero", "one", "two", "three", "four", "five", "six", "seven", "eight", "nine", "ten",
            "eleven", "twelve", "thirteen", "fourteen", "fifteen", "sixteen", "seventeen", "eighteen", "nineteen"}
        Private Shared ReadOnly EnTens() As String = {"", "", "twenty", "thirty", "forty", "fifty", "sixty", "seventy", "eighty", "ninety"}
        Private Shared ReadOnly EnGroups() As String = {"", "thousand", "million", "billion", "trillion"}

        ''' <summary>
        ''' Countries not listed fall back to dollars. Rand and euro use the same word for one and
        ''' many.
        ''' </summary>
        Private Shared Function EnglishCurrency(ByVal country As CommonModule.TCountry) As Currency
            Select Case country
                Case CommonModule.TCountry.Bulgaria
                    Return New Currency With {.One = "lev", .Many = "leva", .CentOne = "stotinka", .CentMany = "stotinki"}
                Case CommonModule.TCountry.Russia, CommonModule.TCountry.Belarus
                    Return New Currency With {.One = "ruble", .Many = "rubles", .CentOne = "kopeck", .CentMany = "kopecks"}
                Case CommonModule.TCountry.Romania, CommonModule.TCountry.Moldova
                    Return New Currency With {.One = "leu", .Many = "lei", .CentOne = "ban", .CentMany = "bani"}
                Case CommonModule.TCountry.SouthAfrica
                    Return New Currency With {.One = "rand", .Many = "rand", .CentOne = "cent", .CentMany = "cents"}
                Case CommonModule.TCountry.Greece, CommonModule.TCountry.EC, CommonModule.TCountry.EC_Classic
                    Return New Currency With {.One = "euro", .Many = "euro", .CentOne = "cent", .CentMany = "cents"}
                Case CommonModule.TCountry.EN
                    Return New Currency With {.One = "pound", .Many = "pounds", .CentOne = "penny", .CentMany = "pence"}
                Case Else
                    Return New Currency With {.One = "dollar", .Many = "dollars", .CentOne = "cent", .CentMany = "cents"}
            End Select
        End Function

        Private Shared Function English(ByVal whole As Long, ByVal cents As Integer, ByVal currency As Currency) As String
            Dim text As String = EnglishWords(whole)
            ' The unit word is singular only when whole equals 1. So 1.01 gives "one dollar and 01
            ' cent", and 0 gives "zero dollars".
            Return String.Format("{0} {1} and {2} {3}", text, If(whole = 1, currency.One, currency.Many),
                                 NumberToText.Cents(cents), If(cents = 1, currency.CentOne, currency.CentMany))
        End Function

        Friend Shared Function EnglishWords(ByVal number As Long) As String
            ' Zero is handled up front, because the loop below would add nothing and return an
            ' empty string.
            If number = 0 Then Return EnOnes(0)
            Dim parts As New List(Of String)
            Dim group As Integer = 0
            ' The number is split into groups of three digits from the right. Each non-zero group
            ' gets its scale word, and groups are inserted at the front so the highest comes
            ' first. 1,234,567 gives "one million two hundred thirty-four thousand five hundred
            ' sixty-seven". The bound on group keeps the EnGroups index in range.
            While number > 0 AndAlso group < EnGroups.Length
                Dim triple As Integer = CInt(number Mod 1000)
                ' Zero groups are skipped, so 1,000,005 gives "one million five" with no
                ' "thousand".
                If triple > 0 Then
                    Dim words As String = EnglishTriple(triple)
                    If EnGroups(group).Length > 0 Then words &= " " & EnGroups(group)
                    parts.Insert(0, words)
                End If
                number \= 1000
                group += 1
            End While
            Return String.Join(" ", parts)
        End Function

        Private Shared Function EnglishTriple(ByVal number As Integer) As String
            Dim words As New List(Of String)
            If number >= 100 Then
                words.Add(EnOnes(number \ 100) & " hundred")
                number = number Mod 100
            End If
            If number >= 20 Then
                ' Tens and units are joined with a hyphen only when the units digit is non-zero:
                ' 45 gives "forty-five" and 40 gives "forty". Values under 20 use EnOnes directly.
                words.Add(EnTens(number \ 10) & If(number Mod 10 > 0, "-" & EnOnes(number Mod 10), ""))
            ElseIf number > 0 Then
                words.Add(EnOnes(number))
            End If
            Return String.Join(" ", words)
        End Function

#End Region

#Region "Russian"

        Private Shared ReadOnly RuOnesMale() As String = {"", "один", "два", "три", "четыре", "пять", "шесть", "семь", "восемь", "девять"}
        Private Shared ReadOnly RuOnesFemale() As String = {"", "одна", "две", "три", "четыре", "пять", "шесть", "семь", "восемь", "девять"}
        Private Shared ReadOnly RuTeens() As String = {"десять", "одиннадцать", "двенадцать", "тринадцать", "четырнадцать", "пятнадцать",
            "шестнадцать", "семнадцать", "восемнадцать", "девятнадцать"}
        Private Shared ReadOnly RuTens() As String = {"", "", "двадцать", "тридцать", "сорок", "пятьдесят", "шестьдесят", "семьдесят", "восемьдесят", "девяносто"}
        Private Shared ReadOnly RuHundreds() As String = {"", "сто", "двести", "триста", "четыреста", "пятьсот", "шестьсот", "семьсот", "восемьсот", "девятьсот"}

        ''' <summary>
        ''' Only Ukraine gets a feminine unit (Gender 1). Tenge is invariable, so all three forms
        ''' are the same.
        ''' </summary>
        Private Shared Function RussianCurrency(ByVal country As CommonModule.TCountry) As Currency
            Select Case country
                Case CommonModule.TCountry.Ukraine
                    Return New Currency With {.Gender = 1, .One = "гривна", .Few = "гривны", .Many = "гривен", .CentOne = "копейка", .CentFew = "копейки", .CentMany = "копеек"}
                Case CommonModule.TCountry.Kazakhstan
                    Return New Currency With {.One = "тенге", .Few = "тенге", .Many = "тенге", .CentOne = "тиын", .CentFew = "тиына", .CentMany = "тиынов"}
                Case CommonModule.TCountry.Bulgaria
                    Return New Currency With {.One = "лев", .Few = "лева", .Many = "левов", .CentOne = "стотинка", .CentFew = "стотинки", .CentMany = "стотинок"}
                Case Else
                    Return New Currency With {.One = "рубль", .Few = "рубля", .Many = "рублей", .CentOne = "копейка", .CentFew = "копейки", .CentMany = "копеек"}
            End Select
        End Function

        ''' <summary>0 for the "one" form, 1 for "few" (2-4), 2 for "many".</summary>
        Private Shared Function RussianForm(ByVal number As Long) As Integer
            ' The last two digits 11 to 14 always take the "many" form, whatever the last digit
            ' is. So 11 and 112 take "many", while 21 takes "one", 23 "few", and 0 or 25 "many".
            Dim lastTwo As Long = number Mod 100
            If lastTwo >= 11 AndAlso lastTwo <= 14 Then Return 2
            Select Case number Mod 10
                Case 1 : Return 0
                Case 2, 3, 4 : Return 1
                Case Else : Return 2
            End Select
        End Function

        Private Shared Function Pick(ByVal number As Long, ByVal one As String, ByVal few As String, ByVal many As String) As String
            Select Case RussianForm(number)
                Case 0 : Return one
                Case 1 : Return few
                Case Else : Return many
            End Select
        End Function

        Private Shared Function Russian(ByVal whole As Long, ByVal cents As Integer, ByVal currency As Currency) As String
            ' RussianWords returns an empty string for 0, so "ноль" is used for zero. There is no
            ' joining word between the whole part and the cents.
            Dim words As String = If(whole = 0, "ноль", RussianWords(whole, currency.Gender))
            Return String.Format("{0} {1} {2} {3}", words, Pick(whole, currency.One, currency.Few, currency.Many),
                                 NumberToText.Cents(cents), Pick(cents, currency.CentOne, currency.CentFew, currency.CentMany))
        End Function

        Private Shared Function RussianWords(ByVal number As Long, ByVal unitGender As Integer) As String
            Dim groups() As String = {"", "тысяча|тысячи|тысяч", "миллион|миллиона|миллионов", "миллиард|миллиарда|миллиардов"}
            Dim parts As New List(Of String)
            Dim group As Integer = 0
            While number > 0 AndAlso group < groups.Length
                Dim triple As Integer = CInt(number Mod 1000)
                If triple > 0 Then
                    ' Units follow the currency's gender, thousands are feminine and millions and
                    ' above are masculine. 2001 rubles gives "две тысячи один рубль", and 21
                    ' hryvnias gives "двадцать одна гривна".
                    Dim gender As Integer = If(group = 0, unitGender, If(group = 1, 1, 0))
                    Dim words As String = RussianTriple(triple, gender)
                    If group > 0 Then
                        Dim forms() As String = groups(group).Split("|"c)
                        ' The scale word agrees with the three-digit group itself: 2000 gives
                        ' "тысячи", 5000 gives "тысяч", and 21000 gives "двадцать одна тысяча".
                        words &= " " & Pick(triple, forms(0), forms(1), forms(2))
                    End If
                    parts.Insert(0, words)
                End If
                number \= 1000
                group += 1
            End While
            Return String.Join(" ", parts)
        End Function

        Private Shared Function RussianTriple(ByVal number As Integer, ByVal gender As Integer) As String
            Dim words As New List(Of String)
            ' Hundreds are one word from RuHundreds. 10 to 19 is one word from RuTeens, and above
            ' that tens and units are separate words: 115 gives "сто пятнадцать" and 342 gives
            ' "триста сорок два".
            If number >= 100 Then words.Add(RuHundreds(number \ 100))
            Dim rest As Integer = number Mod 100
            If rest >= 10 AndAlso rest < 20 Then
                words.Add(RuTeens(rest - 10))
            Else
                If rest >= 20 Then words.Add(RuTens(rest \ 10))
                If rest Mod 10 > 0 Then words.Add(If(gender = 1, RuOnesFemale(rest Mod 10), RuOnesMale(rest Mod 10)))
            End If
            Return String.Join(" ", words)
        End Function

#End Region

#Region "Bulgarian"

        Private Shared ReadOnly BgOnesMale() As String = {"", "един", "два", "три", "четири", "пет", "шест", "седем", "осем", "девет"}
        Private Shared ReadOnly BgOnesFemale() As String = {"", "една", "две", "три", "четири", "пет", "шест", "седем", "осем", "девет"}
        Private Shared ReadOnly BgTeens() As String = {"десет", "единадесет", "дванадесет", "тринадесет", "четиринадесет", "петнадесет",
            "шестнадесет", "седемнадесет", "осемнадесет", "деветнадесет"}
        Private Shared ReadOnly BgTens() As String = {"", "", "двадесет", "тридесет", "четиридесет", "петдесет", "шестдесет", "седемдесет", "осемдесет", "деветдесет"}
        Private Shared ReadOnly BgHundreds() As String = {"", "сто", "двеста", "триста", "четиристотин", "петстотин", "шестстотин", "седемстотин", "осемстотин", "деветстотин"}

        Private Shared Function BulgarianCurrency(ByVal country As CommonModule.TCountry) As Currency
            Select Case country
                Case CommonModule.TCountry.Macedonia
                    ' Macedonian denari use the same word for one and many cents. Euro amounts use
                    ' "евроцента" for any count other than 1.
                    Return New Currency With {.One = "денар", .Many = "денари", .CentOne = "дени", .CentMany = "дени"}
                Case CommonModule.TCountry.Greece, CommonModule.TCountry.EC, CommonModule.TCountry.EC_Classic
                    Return New Currency With {.One = "евро", .Many = "евро", .CentOne = "евроцент", .CentMany = "евроцента"}
                Case Else
                    Return New Currency With {.One = "лев", .Many = "лева", .CentOne = "стотинка", .CentMany = "стотинки"}
            End Select
        End Function

        Private Shared Function Bulgarian(ByVal whole As Long, ByVal cents As Integer, ByVal currency As Currency) As String
            Dim words As String = If(whole = 0, "нула", BulgarianWords(whole))
            ' As in English, the singular is chosen only by "equals 1", and "и" always joins the
            ' whole part and the cents: 1.00 gives "един лев и 00 стотинки".
            Return String.Format("{0} {1} и {2} {3}", words, If(whole = 1, currency.One, currency.Many),
                                 NumberToText.Cents(cents), If(cents = 1, currency.CentOne, currency.CentMany))
        End Function

        Private Shared Function BulgarianWords(ByVal number As Long) As String
            Dim parts As New List(Of String)
            ' The lowest three-digit group is saved before the loop changes number. The joining
            ' rule after the loop needs its original value.
            Dim lastTriple As Integer = CInt(number Mod 1000)
            Dim group As Integer = 0
            While number > 0 AndAlso group < 4
                Dim triple As Integer = CInt(number Mod 1000)
                If triple > 0 Then
                    Dim words As String
                    Select Case group
                        Case 0
                            words = BulgarianTriple(triple, False)
                        Case 1
                            ' A single thousand is just "хиляда", with no number word. Other
                            ' thousands use the feminine forms: 2000 gives "две хиляди" and 21000
                            ' gives "двадесет и една хиляди".
                            words = If(triple = 1, "хиляда", BulgarianTriple(triple, True) & " хиляди")
                        Case 2
                            ' Millions and billions use the masculine forms and take the singular
                            ' only for exactly 1: 2,000,000 gives "два милиона".
                            words = BulgarianTriple(triple, False) & If(triple = 1, " милион", " милиона")
                        Case Else
                            words = BulgarianTriple(triple, False) & If(triple = 1, " милиард", " милиарда")
                    End Select
                    parts.Insert(0, words)
                End If
                number \= 1000
                group += 1
            End While
            ' "и" joins the last group to the rest when it is one word (1005: хиляда и пет).
            If parts.Count > 1 AndAlso lastTriple > 0 AndAlso (lastTriple < 20 OrElse lastTriple Mod 10 = 0 AndAlso lastTriple < 100 OrElse lastTriple Mod 100 = 0) Then
                parts(parts.Count - 1) = "и " & parts(parts.Count - 1)
            End If
            Return String.Join(" ", parts)
        End Function

        Private Shared Function BulgarianTriple(ByVal number As Integer, ByVal female As Boolean) As String
            Dim words As New List(Of String)
            If number >= 100 Then words.Add(BgHundreds(number \ 100))
            Dim rest As Integer = number Mod 100
            ' Teens are single words, so they never add an inner "и" below.
            If rest >= 10 AndAlso rest < 20 Then
                words.Add(BgTeens(rest - 10))
            Else
                If rest >= 20 Then words.Add(BgTens(rest \ 10))
                If rest Mod 10 > 0 Then words.Add(If(female, BgOnesFemale(rest Mod 10), BgOnesMale(rest Mod 10)))
            End If
            ' "и" goes before the last word whenever a group has two or more words: 125 gives "сто
            ' двадесет и пет", 120 gives "сто и двадесет", and 21 gives "двадесет и един".
            If words.Count > 1 Then words.Insert(words.Count - 1, "и")
            Return String.Join(" ", words)
        End Function

#End Region

    End Class

End Namespace
