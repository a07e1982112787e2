Imports System.Globalization

Partial Public Class AnaSayfa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks text typed as a value of type tip ("Bool", "Ubyte", "Uword", "Udword", "Sbyte",
    ''' "Sword", "Sdword" or "Float") and returns it as the write request takes it: "True" or
    ''' "False" (also typed as 1 or 0) for Bool, the plain number otherwise. Returns "" when the
    ''' text is not a value of that type, for example a fraction or 256 for Ubyte.
    ''' </summary>
    Function Sayı_kontrol(ByVal tip As String, ByVal text As String) As String
        text = Trim(text)
        Select Case tip
            Case "Bool"
                Select Case text.ToUpper
                    Case "TRUE", "1" : Return "True"
                    Case "FALSE", "0" : Return "False"
                End Select
                Return ""
            Case "Float"
                Dim f As Single
                If Single.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, f) AndAlso Not Single.IsInfinity(f) Then Return f.ToString
                Return ""
        End Select
        Dim d As Decimal
        If Not Decimal.TryParse(text, NumberStyles.Integer, CultureInfo.CurrentCulture, d) Then Return ""
        Dim sinir() As Decimal
        Select Case tip
            Case "Ubyte" : sinir = {Byte.MinValue, Byte.MaxValue}
            Case "Uword" : sinir = {UShort.MinValue, UShort.MaxValue}
            Case "Udword" : sinir = {UInteger.MinValue, UInteger.MaxValue}
            Case "Sbyte" : sinir = {SByte.MinValue, SByte.MaxValue}
            Case "Sword" : sinir = {Short.MinValue, Short.MaxValue}
            Case "Sdword" : sinir = {Integer.MinValue, Integer.MaxValue}
            Case Else : Return ""
        End Select
        If d < sinir(0) Or d > sinir(1) Then Return ""
        Return d.ToString
    End Function

    ''' <summary>
    ''' Checks a data block value against the variable's type (column 2 of data_bloklar: "Bool",
    ''' "UInteger Byte" ... "Floating", "Date", "Time Of Day") and returns it in the form Db_Derle and
    ''' Yaz_Str_Yap read: a date as the short date of the culture, from 1 Jan 1990 to 65535 days
    ''' after it; a time of day as hours, minutes and seconds with the time separator and three
    ''' digits of milliseconds after a dot ("12:30:15.250"). Returns "" when the value does not fit.
    ''' </summary>
    Function Db_val_kontrol(ByVal value As Object, ByVal tip As Object) As Object
        Dim metin As String = Trim(Convert.ToString(value))
        Select Case Convert.ToString(tip)
            Case "Bool" : Return Sayı_kontrol("Bool", metin)
            Case "UInteger Byte" : Return Sayı_kontrol("Ubyte", metin)
            Case "SInteger Byte" : Return Sayı_kontrol("Sbyte", metin)
            Case "UInteger Word" : Return Sayı_kontrol("Uword", metin)
            Case "SInteger Word" : Return Sayı_kontrol("Sword", metin)
            Case "UInteger DWord" : Return Sayı_kontrol("Udword", metin)
            Case "SInteger DWord" : Return Sayı_kontrol("Sdword", metin)
            Case "Floating" : Return Sayı_kontrol("Float", metin)
            Case "Date"
                Dim gun As Date
                Dim ilk As New Date(1990, 1, 1)
                If Date.TryParse(metin, CultureInfo.CurrentCulture, DateTimeStyles.None, gun) AndAlso gun.Date >= ilk AndAlso (gun.Date - ilk).TotalDays <= UShort.MaxValue Then
                    Return gun.ToShortDateString
                End If
            Case "Time Of Day"
                Dim p() As String = Split(metin, AyracTime)
                If p.Length = 3 Then
                    Dim s() As String = Split(p(2), ".")
                    Dim saat, dakika, saniye, ms As Integer
                    If s.Length <= 2 AndAlso Integer.TryParse(p(0), saat) AndAlso Integer.TryParse(p(1), dakika) AndAlso Integer.TryParse(s(0), saniye) Then
                        ' The digits after the dot are a fraction of a second, so ".25" is 250 ms.
                        If s.Length = 2 AndAlso (s(1).Length > 3 OrElse Not Integer.TryParse(Strings.Left(s(1) & "00", 3), ms)) Then Return ""
                        If saat >= 0 And saat < 24 And dakika >= 0 And dakika < 60 And saniye >= 0 And saniye < 60 And ms >= 0 Then
                            Return saat.ToString("00") & AyracTime & dakika.ToString("00") & AyracTime & saniye.ToString("00") & "." & ms.ToString("000")
                        End If
                    End If
                End If
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Checks the initial value (column 3) of every variable of the data block in data_bloklar
    ''' against its type (column 2) and keeps it in the form Db_Derle compiles. A value that does not
    ''' fit the type is replaced with the type's zero (False, 0, 1 Jan 1990, 00:00:00.000) and the
    ''' cell shows mesaj(83) as its error until the next check.
    ''' </summary>
    Sub initial_kontrol()
        For i As Integer = 0 To data_bloklar.RowCount - 1
            If data_bloklar.Rows(i).IsNewRow Then Continue For
            Dim tip As String = Convert.ToString(data_bloklar.Rows(i).Cells(2).Value)
            If tip = "" Then Continue For
            Dim deger As String = Db_val_kontrol(data_bloklar.Rows(i).Cells(3).Value, tip)
            data_bloklar.Rows(i).Cells(3).ErrorText = ""
            If deger = "" Then
                If Convert.ToString(data_bloklar.Rows(i).Cells(3).Value) <> "" Then data_bloklar.Rows(i).Cells(3).ErrorText = mesaj(83)
                Select Case tip
                    Case "Bool" : deger = "False"
                    Case "Date" : deger = New Date(1990, 1, 1).ToShortDateString
                    Case "Time Of Day" : deger = Db_val_kontrol("0" & AyracTime & "0" & AyracTime & "0", tip)
                    Case Else : deger = "0"
                End Select
            End If
            data_bloklar.Rows(i).Cells(3).Value = deger
        Next
    End Sub

    ''' <summary>
    ''' A PLC TIME_OF_DAY value, milliseconds since midnight, as a time on day one (only the time of
    ''' day is read). Declared here it also keeps calls in AnaSayfa and Upload_Manager off
    ''' Microsoft.VisualBasic's TimeOfDay property.
    ''' </summary>
    Friend Shared Function TimeOfDay(ByVal value As UInteger) As DateTime
        Return Date.MinValue.AddMilliseconds(value)
    End Function

End Class
