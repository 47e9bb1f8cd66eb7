Imports System.Xml.Linq
Imports JK_Excel2JPK_VAT
Imports JK_Bibliotekax_4.Module_JK_Funkcje

Public Class EksportTests

    ''' <summary>
    ''' Every element is looked up in this namespace. Under any other namespace Descendants finds
    ''' nothing and Single throws.
    ''' </summary>
    Private Shared ReadOnly tns As XNamespace = "http://jpk.mf.gov.pl/wzor/2017/11/13/1113/"

    ''' <summary>"Rozpocznij eksport", the picker confirmed where it opens; the file written.</summary>
    Private Shared Function Eksportuj(Forma As Form1) As XDocument
        ' A new folder on each call makes this export the only file matching the pattern, which
        ' Assert.Single needs. The second export in the test therefore cannot see the first one's
        ' file.
        Dim _Folder = Nowy_Folder()
        Rejestr_Zapisz("Lokalizacja eksportowanych plików", _Folder)
        Forma.Button_Zapisz.PerformClick()
        Return XDocument.Load(Assert.Single(IO.Directory.GetFiles(_Folder, "Plik eksportu z dnia *.xml")))
    End Function

    ''' <summary>
    ''' The value is parsed with InvariantCulture, so "23.12" reads as 23.12 under any machine
    ''' culture. A missing element makes .Value throw.
    ''' </summary>
    Private Shared Function K(Wiersz As XElement, Pole As String) As Double
        Return Double.Parse(Wiersz.Element(tns + Pole).Value, Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub Export_writes_the_loaded_invoices()
        ' The NIP is stored with a country prefix, spaces and dashes. The file's NIP is expected
        ' as the bare digits "1112223344".
        Rejestr_Zapisz("NIP", "PL 111-222-33-44")
        Rejestr_Zapisz("Nazwa firmy", "Kowalski & Syn")
        Using _Okna As New Okna, _Forma = _Okna.Uruchom()
            Dim _Folder = Folder_Faktur()
            WczytajTests.Wczytaj(_Forma, _Folder)
            Dim _Plik = Eksportuj(_Forma)

            Assert.Equal("1112223344", _Plik.Descendants(tns + "NIP").Single().Value)
            Assert.Equal("Kowalski & Syn", _Plik.Descendants(tns + "PelnaNazwa").Single().Value)
            Assert.Equal(Dzien(1).ToString("yyyy-MM-dd"), _Plik.Descendants(tns + "DataOd").Single().Value)
            ' Rows are sorted by document number, so index 0 is FV 1/2026 and index 1 is FV 2/2026
            ' in whatever order the files were read. LpSprzedazy is compared after sorting for the
            ' same reason.
            Dim _Wiersze = _Plik.Descendants(tns + "SprzedazWiersz").OrderBy(Function(w) w.Element(tns + "DowodSprzedazy").Value).ToList()
            Assert.Equal({"1", "2"}, _Wiersze.Select(Function(w) w.Element(tns + "LpSprzedazy").Value).OrderBy(Function(n) n))
            Assert.Equal({"PL1234567890", "FV 1/2026"}, {_Wiersze(0).Element(tns + "NrKontrahenta").Value, _Wiersze(0).Element(tns + "DowodSprzedazy").Value})
            ' From f1: C36/E36 are 100.5/23.12 and C37/E37 are 50.0/4.0. They are expected as
            ' K_19/K_20 and K_17/K_18.
            Assert.Equal({100.5, 23.12, 50.0, 4.0}, {K(_Wiersze(0), "K_19"), K(_Wiersze(0), "K_20"), K(_Wiersze(0), "K_17"), K(_Wiersze(0), "K_18")})
            ' From f2: C39 200.0 is expected as K_10 and C40 30.0 as K_11, with no K_13 element.
            Assert.Equal({200.0, 30.0}, {K(_Wiersze(1), "K_10"), K(_Wiersze(1), "K_11")})
            Assert.Null(_Wiersze(1).Element(tns + "K_13"))
            Assert.Equal("2", _Plik.Descendants(tns + "LiczbaWierszySprzedazy").Single().Value)
            ' 23.12 + 4.0 = 27.12, all of it from f1. f2 adds 0, and f3 lies outside the period.
            Assert.Equal(27.12, K(_Plik.Descendants(tns + "SprzedazCtrl").Single(), "PodatekNalezny"))
            Assert.Contains("Zakończono eksport", _Okna.Komunikaty.Last())
            ' The export button is expected disabled afterwards, which is why the folder is loaded
            ' again before the second export.
            Assert.False(_Forma.Button_Zapisz.Enabled)

            ' Without the invoices that have no NIP.
            WczytajTests.Wczytaj(_Forma, _Folder)
            ' With the box ticked only FV 1/2026 remains, numbered 1. FV 2/2026 has no C16 NIP.
            CType(_Forma.Controls.Find("CheckBox_PomijajParagony", True)(0), CheckBox).Checked = True
            Dim _Wiersz = Eksportuj(_Forma).Descendants(tns + "SprzedazWiersz").Single()
            Assert.Equal({"1", "FV 1/2026"}, {_Wiersz.Element(tns + "LpSprzedazy").Value, _Wiersz.Element(tns + "DowodSprzedazy").Value})
        End Using
    End Sub

End Class
