Imports System.Globalization
Module MdlsDate
    Public HijriAdjustment As Integer = -2
    ''' <summary>
    ''' These calendar instances are shared. The Hijri overload changes Hdate.HijriAdjustment, and
    ''' that value stays in effect for every later use of Hdate.
    ''' </summary>
    Public Pdate As New PersianCalendar
    Public Hdate As New HijriCalendar

    ''' <summary>
    ''' Formats thisDate as a Persian (solar) date, yyyy/MM/dd. Month and day are padded to two
    ''' digits; for example, year 1402, month 7, day 5 gives "1402/07/05".
    ''' </summary>
    Function Mdl_Date_Load(ByVal thisDate As DateTime) As String
        Dim Yaer, Mah, rooz As Object
        Yaer = Pdate.GetYear(thisDate)
        Mah = Pdate.GetMonth(thisDate)
        rooz = Pdate.GetDayOfMonth(thisDate)
        If Mah.ToString.Length = 1 Then Mah = "0" & Mah
        If rooz.ToString.Length = 1 Then rooz = "0" & rooz

        Return Yaer & "/" & Mah & "/" & rooz
    End Function

    ''' <summary>
    ''' Formats thisDate as a Hijri date in the same padded layout, after applying HijriAdj.
    ''' HijriCalendar accepts adjustments only from -2 to 2 and throws outside that range.
    ''' </summary>
    Function Mdl_Date_Load(ByVal thisDate As DateTime, ByVal HijriAdj As Long) As String
        Dim Yaer, Mah, rooz As Object
        '1429/08/19
        Hdate.HijriAdjustment = HijriAdj
        Yaer = Hdate.GetYear(thisDate)
        Mah = Hdate.GetMonth(thisDate)
        rooz = Hdate.GetDayOfMonth(thisDate)
        If Mah.ToString.Length = 1 Then Mah = "0" & Mah
        If rooz.ToString.Length = 1 Then rooz = "0" & rooz

        Return Yaer & "/" & Mah & "/" & rooz
    End Function

    ''' <summary>
    ''' Builds a spelled-out Persian date: a leading space, the day, the month name with its suffix,
    ''' then the word for year followed by the year. The day and year first go through
    ''' ConvertNumber.
    ''' </summary>
    Public Function Mdl_Date_sale(ByVal thisDate As DateTime) As String
        Dim rooz, Mah, Yaer As String

        rooz = Pdate.GetDayOfMonth(thisDate)
        Mah = Pdate.GetMonth(thisDate)
        Yaer = Pdate.GetYear(thisDate)

        rooz = " " & ConvertNumber(rooz, Exchange.None)
        ' Mah holds text here and is converted implicitly to the Integer parameter of the
        ' two-argument overload.
        Mah = Mdl_Date_Mah(Mah, True)
        Yaer = " سال " & ConvertNumber(Yaer, Exchange.None)

        Mdl_Date_sale = rooz & " " & Mah & Yaer
    End Function

    ''' <summary>
    ''' Maps Persian solar months 1 to 12 to their names. Any other number gives an empty name, or
    ''' only the suffix when is_Mah is True. The result type is Object because no return type is
    ''' declared.
    ''' </summary>
    Public Function Mdl_Date_Mah(ByVal Mah As Integer, ByVal is_Mah As Boolean)
        Dim Mah_name As String = ""
        Select Case Mah
            Case 1
                Mah_name = "فروردين"
            Case 2
                Mah_name = "ارديبهشت"
            Case 3
                Mah_name = "خرداد"
            Case 4
                Mah_name = "تير"
            Case 5
                Mah_name = "مرداد"
            Case 6
                Mah_name = "شهريور"
            Case 7
                Mah_name = "مهر"
            Case 8
                Mah_name = "آبان"
            Case 9
                Mah_name = "آذر"
            Case 10
                Mah_name = "دي"
            Case 11
                Mah_name = "بهمن"
            Case 12
                Mah_name = "اسفند"
        End Select
        If is_Mah Then Mah_name &= " ماه"
        Return Mah_name
    End Function

    ''' <summary>
    ''' Maps Hijri months 1 to 12 to their names. Any other number gives "".
    ''' </summary>
    Public Function Mdl_Date_Mah(ByVal Mah As Integer)
        Dim Mah_hizri As String = ""
        Select Case Mah
            Case 1
                Mah_hizri = "محرم"
            Case 2
                Mah_hizri = "صفر"
            Case 3
                Mah_hizri = "ربیع الاول"
            Case 4
                Mah_hizri = "ربیع الثانی"
            Case 5
                Mah_hizri = "جمادی الاول"
            Case 6
                Mah_hizri = "جمادی الثانی"
            Case 7
                Mah_hizri = "رجب"
            Case 8
                Mah_hizri = "شعبان"
            Case 9
                Mah_hizri = "رمضان"
            Case 10
                Mah_hizri = "شوال"
            Case 11
                Mah_hizri = "ذیقعده"
            Case 12
                Mah_hizri = "ذیحجه"
        End Select
        Return Mah_hizri
    End Function

End Module
