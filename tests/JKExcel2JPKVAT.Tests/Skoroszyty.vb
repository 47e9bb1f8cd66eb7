Imports NPOI.HSSF.UserModel

''' <summary>Workbooks for the tests, written with NPOI into a folder of the test's own.</summary>
Public Module Skoroszyty

    Public Function Nowy_Folder() As String
        Dim _Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "JKExcel2JPKVAT.Tests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(_Folder)
        Return _Folder
    End Function

    ''' <summary>A day of this month.</summary>
    Public Function Dzien(Numer As Integer) As Date
        Return New Date(Today.Year, Today.Month, Numer)
    End Function

    ''' <summary>Writes a one-sheet .xls; Komorki holds address and value pairs.</summary>
    Public Sub Zapisz_Skoroszyt(Sciezka As String, Arkusz As String, ParamArray Komorki() As Object)
        Dim _Skoroszyt As New HSSFWorkbook
        Dim _Arkusz = _Skoroszyt.CreateSheet(Arkusz)
        Dim _Data = _Skoroszyt.CreateCellStyle()
        _Data.DataFormat = _Skoroszyt.CreateDataFormat().GetFormat("yyyy-mm-dd")
        For i = 0 To Komorki.Length - 1 Step 2
            Dim _Adres As New NPOI.SS.Util.CellReference(CStr(Komorki(i)))
            Dim _Wiersz = If(_Arkusz.GetRow(_Adres.Row), _Arkusz.CreateRow(_Adres.Row))
            Dim _Komorka = _Wiersz.CreateCell(_Adres.Col)
            If TypeOf Komorki(i + 1) Is Date Then
                _Komorka.SetCellValue(CDate(Komorki(i + 1)))
                _Komorka.CellStyle = _Data
            ElseIf TypeOf Komorki(i + 1) Is String Then
                _Komorka.SetCellValue(CStr(Komorki(i + 1)))
            Else
                _Komorka.SetCellValue(CDbl(Komorki(i + 1)))
            End If
        Next
        Using _Plik = IO.File.Create(Sciezka)
            _Skoroszyt.Write(_Plik)
        End Using
    End Sub

    ''' <summary>
    ''' The load job's folder: two invoices in days 01-10 of this month (23% and 8% rows with a
    ''' NIP; ZW and NP rows without one) and a third dated outside the period.
    ''' </summary>
    Public Function Folder_Faktur() As String
        Dim _Folder = Nowy_Folder()
        Zapisz_Skoroszyt(IO.Path.Combine(_Folder, "f1.xls"), "Arkusz1", "I1", Dzien(3), "I2", Dzien(2), "F11", "FV 1/`2026",
                         "C13", "Alfa Sp. z o.o.", "C14", "ul. Prosta 1", "C15", "Kraków", "C16", "PL 123-456-78-90",
                         "C36", 100.5, "E36", 23.12, "C37", 50.0, "E37", 4.0)
        Zapisz_Skoroszyt(IO.Path.Combine(_Folder, "f2.xls"), "Arkusz1", "I1", Dzien(9), "I2", Dzien(9), "F11", "FV 2/2026",
                         "C13", "Jan Kowalski", "C15", "Gdańsk", "C39", 200.0, "E39", 0.0, "C40", 30.0)
        Zapisz_Skoroszyt(IO.Path.Combine(_Folder, "f3.xls"), "Arkusz1", "I1", Dzien(20), "I2", Dzien(20), "F11", "FV 3/2026",
                         "C13", "Beta", "C16", "9876543210", "C36", 10.0, "E36", 2.3)
        Return _Folder
    End Function

End Module
