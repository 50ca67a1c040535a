' MdlsNumber: ConvertNumber and Exchange (numbers in Persian words).
' Exchange is Public outside the module: Z_Price.z_Horof takes it as a parameter.
Public Enum Exchange
    None = 0
    Rial = 1
End Enum

Module MdlsNumber

    Private ReadOnly Yekan() As String = {"", "يك", "دو", "سه", "چهار", "پنج", "شش", "هفت", "هشت", "نه", _
                                          "ده", "يازده", "دوازده", "سيزده", "چهارده", "پانزده", "شانزده", "هفده", "هجده", "نوزده"}
    Private ReadOnly Dahgan() As String = {"", "", "بيست", "سي", "چهل", "پنجاه", "شصت", "هفتاد", "هشتاد", "نود"}
    Private ReadOnly Sadgan() As String = {"", "صد", "دويست", "سيصد", "چهارصد", "پانصد", "ششصد", "هفتصد", "هشتصد", "نهصد"}
    Private ReadOnly Marateb() As String = {"", "هزار", "ميليون", "ميليارد", "تريليون", "هزار تريليون"}

    ''' <summary>
    ''' The whole part of Number in Persian words, parts joined with " و ": 1250 gives
    ''' "يك هزار و دويست و پنجاه". Rial adds the word "ريال" after the words.
    ''' </summary>
    Public Function ConvertNumber(ByVal Number As String, Optional ByVal cExchange As Exchange = Exchange.None) As String
        Dim N As Decimal
        Dim Words As String = ""
        Dim Manfi As Boolean
        Dim i As Integer = 0

        If Number Is Nothing Then Number = ""
        N = Decimal.Truncate(CDec(Val(Replace(Number, ",", ""))))
        If N < 0 Then Manfi = True : N = -N

        If N = 0 Then
            Words = "صفر"
        Else
            ' Three digits at a time from the right, each with its rank word.
            Do While N > 0 And i < Marateb.Length
                Dim Se As Integer = CInt(N Mod 1000)
                If Se > 0 Then
                    Dim Part As String = Se_Raghami(Se)
                    If Marateb(i) <> "" Then Part &= " " & Marateb(i)
                    If Words = "" Then Words = Part Else Words = Part & " و " & Words
                End If
                N = Decimal.Truncate(N / 1000)
                i += 1
            Loop
        End If
        If Manfi Then Words = "منفي " & Words
        If cExchange = Exchange.Rial Then Words &= " ريال"
        Return Words
    End Function

    ' 1 to 999 in words.
    Private Function Se_Raghami(ByVal Se As Integer) As String
        Dim Parts As New List(Of String)
        If Se \ 100 > 0 Then Parts.Add(Sadgan(Se \ 100))
        Se = Se Mod 100
        If Se >= 20 Then
            Parts.Add(Dahgan(Se \ 10))
            If Se Mod 10 > 0 Then Parts.Add(Yekan(Se Mod 10))
        ElseIf Se > 0 Then
            Parts.Add(Yekan(Se))
        End If
        Return String.Join(" و ", Parts.ToArray)
    End Function

End Module
