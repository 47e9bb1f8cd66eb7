' Reads sales invoices from a folder of Excel workbooks and writes them out as a JPK_VAT XML file.
' The constructor registers the sheet name and cell addresses as settings. Wczytaj_PLIK_xls reads
' those addresses back, opens each workbook through Excel automation and adds at most one document
' per file to the shared _Dokumenty collection, with one position per non-zero VAT bucket.
' Button_Wczytaj_Click lists that collection in the grid, and Zapisz_PLIK walks it again to write
' a sales row per exported document and a control total. Loading must come before export, because
' the export button is enabled only once documents have been loaded.
Imports System.ComponentModel
Imports JK_Bibliotekax_4
Imports JK_Bibliotekax_4.JK_Funkcje_Graficzne
Imports System.Drawing.Printing
Imports JK_Bibliotekax_4.Module_JK_Funkcje
Imports JK_Bibliotekax_4.module_jk_progres
Imports Microsoft.Office.Interop

Public Class Form1
    ''' <summary>
    ''' Single progress window reused by loading and export; it is shown and hidden around each long
    ''' step rather than created anew.
    ''' </summary>
    Dim JK_Progres As New JK_Progress
    Public GenerujDokumenty_BLAD As Boolean = False
    ''' <summary>
    ''' Stays True until Form1_Load finishes so the date picker handlers ignore the values set
    ''' during loading.
    ''' </summary>
    Public _load As Boolean = True
    ''' <summary>
    ''' Documents from the last load. Wczytaj_PLIK_xls replaces the whole collection, the grid fill
    ''' reads it, and Zapisz_PLIK exports it.
    ''' </summary>
    Dim _Dokumenty As New JK_Struktury.Dokumenty_VAT_Class
    Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyApp_Par_Dodatkowe.AddNew("Nazwa arkusza", "Arkusz1", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Data Wystawienia", "I1", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Data Operacji", "I2", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Termin Płatności", "I2", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Forma Płatności", "C46", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Numer dokumentu", "F11", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Nazwa klienta", "C13", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Ulica klienta", "C14", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Miasto klienta", "C15", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: NIP klienta", "C16", "Ustawienia arkusza")

        ' Each VAT bucket has a net-amount cell in column C and a tax cell in column E on the same
        ' row. Rows 36 to 40 hold the 23, 8, 0, ZW and NP rates.
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: Netto 23", "C36", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: VAT 23", "E36", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: Netto 8", "C37", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: VAT 8", "E37", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: Netto 0", "C38", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: VAT 0", "E38", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: Netto ZW", "C39", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: VAT ZW", "E39", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: Netto NP", "C40", "Ustawienia arkusza")
        MyApp_Par_Dodatkowe.AddNew("Komórka: Tabela VAT: VAT NP", "E40", "Ustawienia arkusza")

        MyApp_Par_Dodatkowe.AddNew("Nazwa firmy", "GarlaTo", "NIP do licencji")

        ' Attaches mouse enter and leave handlers to this form through the shared library.
        JK_Dodaj_Handler_MouseEnter_Leave(Me)

        ' These library-wide switches are set before Ustal_Connection so that call runs with them
        ' in place. The three _Bledy_ flags choose where errors are reported.
        _Wspolpraca_Z_Optima = False
        _Wspolpraca_Z_Subiekt = False
        _Czy_Jest_SQL = False
        _Sprawdzac_Wersje = False
        _Bledy_Do_Komunikatu = False
        _Bledy_Do_Logu = True
        _Bledy_Do_Statusu = True
        Ustal_Connection(Me, "KB;KP", True)
        ' Ustal_Connection gets this form as its first argument. If the form's Tag is False
        ' afterwards, End stops the whole application before the form is ever shown.
        If Me.Tag = False Then End

    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SS_Dolny.Visible = True
        SS_Gorny.Visible = True
        ' Stores a value derived from the current time, passed twice through JK_Kr, under the
        ' "Parametry2" setting on each start.
        Rejestr_Zapisz("Parametry2", JK_Kr(JK_Kr(Now.ToString & 12345)))
        Me.Text = "Excel 2 JPK VAT [" & _Licencja_Wersja & " ver." & My.Application.Info.Version.ToString & "]"

        ' The demo build fixes the range to day 01 through day 10 of the current month.
        ' Wczytaj_PLIK_xls applies the same range when it filters documents.
        If _Czy_Wersja_Demo Then
            JK_Komunikat(_Tlo.czerwony, _Ikona.Informacja, , "||Wersja DEMO eksportuje dokumenty od pierwszego dnia miesiąca do dziesiątego (01 do 10)!")
            DateTimePicker1.Value = Format(Now, "yyyy-MM-01")
            DateTimePicker2.Value = Format(Now, "yyyy-MM-10")
        End If
        ' From here on, picker changes go through the ValueChanged handlers.
        _load = False

        TSL_Status.Visible = True
        TSL_Status.Text = ""

    End Sub

    ''' <summary>
    ''' Opens Form2 modally, owned by this form, so the caller blocks until it is closed.
    ''' </summary>
    Public Sub Konfiguracja_Call()
        Dim _Form As New Form2
        _Form.ShowDialog(Me)
    End Sub


    Private Sub Button_Wczytaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Wczytaj.Click
        ' The grid stays hidden and empty while files load, so a failed or cancelled load leaves
        ' no stale rows.
        DGV_Dok.Visible = False
        DGV_Dok.AutoGenerateColumns = False
        DGV_Dok.Visible = False
        DGV_Dok.Rows.Clear()
        ' Lets the form repaint before the blocking Excel work starts.
        Application.DoEvents()

        Wczytaj_PLIK_xls()

        ' Wczytaj_PLIK_xls hides the progress window when it finishes, so it is shown again while
        ' the grid rows are filled.
        JK_Progres_Pokaz_Center_Form(Me, JK_Progres)
        Application.DoEvents()

        ' Dokumenty_VAT is Nothing when no document was added, such as after a cancelled folder
        ' dialog or an Excel error. In that case the grid stays empty.
        If Not IsNothing(_Dokumenty.Dokumenty_VAT) Then

            Dim _IndexWiersza As Integer
            For v = 0 To _Dokumenty.Dokumenty_VAT.Length - 1

                _IndexWiersza = DGV_Dok.Rows.Add(1)
                DGV_Dok.Rows.Item(_IndexWiersza).Cells("DGV_Dok_NumerPelny").Value = _Dokumenty.Dokumenty_VAT(v).NrDokumentu
                DGV_Dok.Rows.Item(_IndexWiersza).Cells("DGV_Dok_Kontrahent").Value = _Dokumenty.Dokumenty_VAT(v).Podmiot.Nazwa
                ' Shows the country prefix and the number joined with no separator, which is the
                ' same form the export writes as NrKontrahenta.
                DGV_Dok.Rows.Item(_IndexWiersza).Cells("DGV_Dok_NIP").Value = _Dokumenty.Dokumenty_VAT(v).Podmiot.Nip_Kraj & _Dokumenty.Dokumenty_VAT(v).Podmiot.Nip
                DGV_Dok.Rows.Item(_IndexWiersza).Cells("DGV_Dok_DataDok").Value = _Dokumenty.Dokumenty_VAT(v).DataOperacji

                DGV_Dok.Rows.Item(_IndexWiersza).Cells("DGV_Dok_Netto").Value = _Dokumenty.Dokumenty_VAT(v).Razem_NettoWal
                DGV_Dok.Rows.Item(_IndexWiersza).Cells("DGV_Dok_VAT").Value = _Dokumenty.Dokumenty_VAT(v).Razem_VatWal
                ' Gross is not read from the sheet. It is computed from the net and VAT totals,
                ' for example 100 + 23 = 123.
                DGV_Dok.Rows.Item(_IndexWiersza).Cells("DGV_Dok_Brutto").Value = _Dokumenty.Dokumenty_VAT(v).Razem_NettoWal + _Dokumenty.Dokumenty_VAT(v).Razem_VatWal

            Next

        End If
        Application.DoEvents()

        ' The contractor column takes whatever width the other columns leave.
        DGV_Dok.Columns("DGV_Dok_Kontrahent").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Application.DoEvents()

        DGV_Dok.Visible = True
        DGV_Dok.Refresh()


        JK_Progres_Ukryj(JK_Progres)

    End Sub

    ''' <summary>
    ''' Builds _Dokumenty from every top-level .xls workbook in a folder the user picks. Each file
    ''' becomes one document, with one position per non-zero VAT bucket. It always starts from an
    ''' empty collection and disables export until at least one document is loaded.
    ''' </summary>
    Private Sub Wczytaj_PLIK_xls()


        _Dokumenty = New JK_Struktury.Dokumenty_VAT_Class
        Button_Zapisz.Text = "Rozpocznij eksportt"
        Button_Zapisz.Enabled = False
        Me.Refresh()

        ' Cell addresses come from the settings registered in the constructor, so users can point
        ' the reader at a different layout without code changes.
        Dim _Nazwa As Object = Rejestr_Odczytaj("Nazwa arkusza")

        Dim _KWystawienia As Object = Rejestr_Odczytaj("Komórka: Data Wystawienia")
        Dim _KOperacji As Object = Rejestr_Odczytaj("Komórka: Data Operacji")
        Dim _KTerminPlatnosci As Object = Rejestr_Odczytaj("Komórka: Termin Płatności")
        Dim _KFormaPlatnosci As Object = Rejestr_Odczytaj("Komórka: Forma Płatności")

        Dim _KNumerDokumentu As Object = Rejestr_Odczytaj("Komórka: Numer dokumentu")
        Dim _KNazwaKlienta As Object = Rejestr_Odczytaj("Komórka: Nazwa klienta")
        Dim _KUlica As Object = Rejestr_Odczytaj("Komórka: Ulica klienta")
        Dim _KMiasto As Object = Rejestr_Odczytaj("Komórka: Miasto klienta")
        Dim _NIP As Object = Rejestr_Odczytaj("Komórka: NIP klienta")

        Dim _TNetto23 As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: Netto 23")
        Dim _TVAT23 As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: VAT 23")
        Dim _TNetto8 As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: Netto 8")
        Dim _TVAT8 As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: VAT 8")
        Dim _TNetto0 As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: Netto 0")
        Dim _TVAT0 As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: VAT 0")
        Dim _TNettoZW As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: Netto ZW")
        Dim _TVATZW As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: VAT ZW")
        Dim _TNettoNP As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: Netto NP")
        Dim _TVATNP As Object = Rejestr_Odczytaj("Komórka: Tabela VAT: VAT NP")


        ' Late-bound Object, so the Excel calls below resolve at run time.
        Dim xlApp As Object = Nothing
        Try

            Try
                '  Nowa instancja exela
                xlApp = New Excel.Application
            Catch ex As Exception
                ' If Excel cannot start, the method exits here. The outer Catch and the final
                ' progress hide never run, so the progress window is hidden here first.
                JK_Progres_Ukryj(JK_Progres)
                JK_Komunikat(_Tlo.czerwony, _Ikona.Maska_Error, "Błąd", "Błąd uruchomienia Excel-a||" & ex.Message)
                Button_Zapisz.Text = "Rozpocznij eksportt"
                Exit Sub
            End Try

            xlApp.Visible = False

            ' Reopens the dialog in the folder used last time, if one was saved.
            If Rejestr_Czy_jest("Ostatnia lokalizacja plików") Then FolderBrowserDialog1.SelectedPath = Rejestr_Odczytaj("Ostatnia lokalizacja plików").ToString

            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim _pl = FolderBrowserDialog1.SelectedPath
                Rejestr_Zapisz("Ostatnia lokalizacja plików", _pl)
                JK_Progres_Pokaz_Center_Form(Me, JK_Progres)


                Dim _Pliki As String
                ' Only the chosen folder is scanned, not its subfolders.
                For Each foundFile1 As String In My.Computer.FileSystem.GetFiles(_pl, FileIO.SearchOption.SearchTopLevelOnly, "*.xls")
                    _Pliki = foundFile1
                    Dim _NazwaPliku As String() = _Pliki.Split("\")
                    ' Files whose name starts with "~", such as Excel's temporary lock files, are
                    ' skipped.
                    If Mid(_NazwaPliku(_NazwaPliku.Length - 1), 1, 1) <> "~" Then
                        ' Each workbook is opened read-only and closed unsaved below, so the
                        ' source files are never changed.
                        Dim xlwb As Microsoft.Office.Interop.Excel.Workbook = xlApp.Workbooks.Open(_Pliki, ReadOnly:=True)
                        ' A workbook without a sheet of the configured name throws here, and the
                        ' outer Catch ends the whole load.
                        Dim xlws As Microsoft.Office.Interop.Excel.Worksheet = xlwb.Sheets(_Nazwa)


                        Dim _Dok As New JK_Struktury.Dokument_VAT_Class
                        ' The second argument gives JK_Data_Parse the field and file name, so a
                        ' bad date can be traced to its cell.
                        _Dok.DataWystawienia = JK_Data_Parse(xlws.Range(_KWystawienia).Cells.Value, "Pole: Data Wystawienia||Plik: " & _Pliki)
                        _Dok.DataOperacji = JK_Data_Parse(xlws.Range(_KOperacji).Cells.Value, "Pole: Data Operacji||Plik: " & _Pliki)

                        ' Outside demo mode every document passes. In demo mode the operation date
                        ' must fall within the two picker dates, inclusive. Documents that fail
                        ' are dropped, but the workbook is still closed.
                        If _Czy_Wersja_Demo = False Or (_Czy_Wersja_Demo And _Dok.DataOperacji >= DateTimePicker1.Value And _Dok.DataOperacji <= DateTimePicker2.Value) Then

                            _Dok.Termin = JK_Data_Parse(xlws.Range(_KTerminPlatnosci).Cells.Value, "")
                            _Dok.FormaPlatnosci = xlws.Range(_KFormaPlatnosci).Cells.Value
                            ' Backticks are removed from the document number.
                            _Dok.NrDokumentu = xlws.Range(_KNumerDokumentu).Cells.Value.ToString.Replace("`", "")
                            _Dok.Podmiot.Nazwa_rozbij_na_123(xlws.Range(_KNazwaKlienta).Cells.Value)
                            _Dok.Podmiot.Adres.Ulica = xlws.Range(_KUlica).Cells.Value
                            _Dok.Podmiot.Adres.Miasto = xlws.Range(_KMiasto).Cells.Value
                            ' Appending "" turns an empty cell into an empty string, and the "NIP:
                            ' " label is removed before the value is split into country code and
                            ' number. For example, "NIP: PL1234567890" becomes "PL1234567890".
                            _Dok.Podmiot.NIP_rozbij_na_NIP_i_kraj((xlws.Range(_NIP).Cells.Value & "").ToString.Replace("NIP: ", ""))


                            Dim _Poz As New JK_Struktury.Dokument_VAT_Class.Pozycja

                            ' A position is added only when a bucket's net amount is non-zero. An
                            ' empty cell compares as zero and is skipped, so a document may end up
                            ' with no positions.
                            Dim _Netto23 As Object = xlws.Range(_TNetto23).Cells.Value

                            If _Netto23 <> 0 Then
                                ' A fresh Pozycja is created for each bucket. Reusing one object
                                ' would make every added position share the same values.
                                _Poz = New JK_Struktury.Dokument_VAT_Class.Pozycja
                                _Poz.Netto_Wal = CDbl(_Netto23)
                                _Poz.VAT_Wal = xlws.Range(_TVAT23).Cells.Value
                                _Poz.StawkaVAT = "23"
                                _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.Opodatkowane
                                _Dok.Pozycje_AddNew(_Poz)


                            End If


                            Dim _Netto8 As Object = xlws.Range(_TNetto8).Cells.Value

                            If _Netto8 <> 0 Then
                                _Poz = New JK_Struktury.Dokument_VAT_Class.Pozycja
                                _Poz.Netto_Wal = CDbl(_Netto8)
                                _Poz.VAT_Wal = xlws.Range(_TVAT8).Cells.Value
                                _Poz.StawkaVAT = "8"
                                _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.Opodatkowane
                                _Dok.Pozycje_AddNew(_Poz)

                            End If


                            Dim _Netto0 As Object = xlws.Range(_TNetto0).Cells.Value

                            If _Netto0 <> 0 Then
                                _Poz = New JK_Struktury.Dokument_VAT_Class.Pozycja
                                _Poz.Netto_Wal = CDbl(_Netto0)
                                _Poz.VAT_Wal = xlws.Range(_TVAT0).Cells.Value
                                _Poz.StawkaVAT = "0"
                                _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.Opodatkowane
                                _Dok.Pozycje_AddNew(_Poz)

                            End If


                            Dim _NettoZW As Object = xlws.Range(_TNettoZW).Cells.Value

                            If _NettoZW <> 0 Then
                                _Poz = New JK_Struktury.Dokument_VAT_Class.Pozycja
                                _Poz.Netto_Wal = CDbl(_NettoZW)
                                _Poz.VAT_Wal = xlws.Range(_TVATZW).Cells.Value
                                ' ZW and NP positions also carry rate "0". Only StawkaVAT_Flaga
                                ' tells them apart from taxed 0% sales, and Zapisz_PLIK chooses
                                ' the K_ field from that flag.
                                _Poz.StawkaVAT = "0"
                                _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.ZW
                                _Dok.Pozycje_AddNew(_Poz)
                            End If


                            Dim _NettoNP As Object = xlws.Range(_TNettoNP).Cells.Value

                            If _NettoNP <> 0 Then
                                _Poz = New JK_Struktury.Dokument_VAT_Class.Pozycja
                                _Poz.Netto_Wal = CDbl(_NettoNP)
                                _Poz.VAT_Wal = xlws.Range(_TVATNP).Cells.Value
                                _Poz.StawkaVAT = "0"
                                _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.NP
                                _Dok.Pozycje_AddNew(_Poz)
                            End If


                            ' Only documents that passed the demo date filter reach the
                            ' collection.
                            _Dokumenty.AddNew(_Dok)


                        End If

                        xlwb.Close(False)

                    End If

                Next

                ' Excel is closed once, after all files have been read.
                xlApp.Quit()

                oo()

                ' The button shows how many documents were loaded and becomes enabled only when
                ' there is at least one.
                If Not IsNothing(_Dokumenty.Dokumenty_VAT) Then
                    Button_Zapisz.Text = "Rozpocznij eksport, liczba faktur + paragonów: " & _Dokumenty.Dokumenty_VAT.Length
                    Button_Zapisz.Refresh()
                    Button_Zapisz.Enabled = True
                    My.Application.DoEvents()
                End If

            Else
                ' The folder dialog was cancelled, so only the Excel instance is closed. Export
                ' stays disabled.
                xlApp.Quit()
            End If


        Catch ex As Exception
            ' Any failure while reading, such as a missing sheet or an unreadable value, ends the
            ' whole load. Documents added before the failure stay in _Dokumenty, but export
            ' remains disabled.
            If Not IsNothing(xlApp) Then xlApp.Quit()
            JK_Progres_Ukryj(JK_Progres)
            JK_Komunikat(_Tlo.czerwony, _Ikona.Maska_Error, "Błąd", ex.Message)
            Button_Zapisz.Text = "Rozpocznij eksportt"
        End Try
        JK_Progres_Ukryj(JK_Progres)

    End Sub


    Private Sub Button_Zapisz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Zapisz.Click
        Zapisz_PLIK()

    End Sub

    ''' <summary>
    ''' In demo mode any change snaps the range back to day 01 through day 10 of the month in
    ''' DateTimePicker1. Outside demo mode it only keeps the end date from falling before the start
    ''' date.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        If _load Then Exit Sub
        If _Czy_Wersja_Demo Then
            ' Setting Value here raises this handler again. The nested call sets the same values,
            ' which raises no further change, so the recursion stops.
            DateTimePicker1.Value = Format(DateTimePicker1.Value, "yyyy-MM-01")
            DateTimePicker2.Value = Format(DateTimePicker1.Value, "yyyy-MM-10")
        End If

        If DateTimePicker1.Value > DateTimePicker2.Value Then DateTimePicker2.Value = DateTimePicker1.Value
    End Sub

    ''' <summary>
    ''' Uses the same rules as DateTimePicker1. In demo mode the end date is always rebuilt from
    ''' DateTimePicker1's month, so the user cannot move it on its own.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        If _load Then Exit Sub
        If _Czy_Wersja_Demo Then
            DateTimePicker1.Value = Format(DateTimePicker1.Value, "yyyy-MM-01")
            DateTimePicker2.Value = Format(DateTimePicker1.Value, "yyyy-MM-10")
        End If
        If DateTimePicker1.Value > DateTimePicker2.Value Then DateTimePicker2.Value = DateTimePicker1.Value
    End Sub

    ''' <summary>
    ''' Writes _Dokumenty as one JPK_VAT XML file in a folder the user picks. The file has a fixed
    ''' header, the subject's NIP and name from settings, one SprzedazWiersz per exported document,
    ''' and a control block with the row count and tax total. The form is disabled while it runs and
    ''' enabled again on both success and failure.
    ''' </summary>
    Private Sub Zapisz_PLIK()

        Dim _NIP As String = Rejestr_Odczytaj("NIP").ToString.Trim
        Dim _Firma As String = Rejestr_Odczytaj("Nazwa firmy").ToString.Trim


        ' The picker dates become the DataOd and DataDo header values. They do not filter
        ' documents here.
        Dim _Data1 As String = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        Dim _Data2 As String = Format(DateTimePicker2.Value, "yyyy-MM-dd")

        Dim _Copyright As String = My.Application.Info.AssemblyName & "_v" & My.Application.Info.Version.ToString


        ' This local dialog hides the form's FolderBrowserDialog1 field and has its own setting
        ' for the last export folder.
        Dim FolderBrowserDialog1 As New Windows.Forms.FolderBrowserDialog

        If Rejestr_Czy_jest("Lokalizacja eksportowanych plików") Then FolderBrowserDialog1.SelectedPath = Rejestr_Odczytaj("Lokalizacja eksportowanych plików").ToString

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Rejestr_Zapisz("Lokalizacja eksportowanych plików", FolderBrowserDialog1.SelectedPath)
            Me.Enabled = False

            JK_Progres.Label.Text = "Eksport dokumentów..."
            JK_Progres_Pokaz_Center_Form(Me, JK_Progres)

            Dim _W As System.Text.Encoding = System.Text.Encoding.GetEncoding("UTF-8")
            Dim _SW As IO.TextWriter = Nothing
            Try
                ' The file name includes the current time down to seconds, so each export creates
                ' a new file and does not overwrite an earlier one.
                _SW = New IO.StreamWriter(JK_LastChar(FolderBrowserDialog1.SelectedPath, "\") & "Plik eksportu z dnia " & Format(Now, "yyy-MM-dd HH-mm-ss") & ".xml", False, _W)
                _SW.WriteLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
                ' The XML is written as plain text, not through an XML writer, so every free-text
                ' value below is passed through SecurityElement.Escape.
                _SW.WriteLine("<tns:JPK xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:tns=""http://jpk.mf.gov.pl/wzor/2017/11/13/1113/"" xmlns:etd=""http://crd.gov.pl/xml/schematy/dziedzinowe/mf/2016/01/25/eD/DefinicjeTypy/"">")
                _SW.WriteLine("<tns:Naglowek>")
                _SW.WriteLine("<tns:KodFormularza wersjaSchemy=""1-1"" kodSystemowy=""JPK_VAT (3)"">JPK_VAT</tns:KodFormularza>")
                _SW.WriteLine("<tns:WariantFormularza>3</tns:WariantFormularza>")
                _SW.WriteLine("<tns:CelZlozenia>0</tns:CelZlozenia>")
                _SW.WriteLine("<tns:DataWytworzeniaJPK>" & Format(Now, "yyyy-MM-ddTHH:mm:ss") & "</tns:DataWytworzeniaJPK>")
                _SW.WriteLine("<tns:DataOd>" & _Data1 & "</tns:DataOd>")
                _SW.WriteLine("<tns:DataDo>" & _Data2 & "</tns:DataDo>")
                _SW.WriteLine("<tns:NazwaSystemu>JK_Excel2JPK_VAT (" & _Copyright & ")</tns:NazwaSystemu>")
                _SW.WriteLine("</tns:Naglowek>")


                _SW.WriteLine("<tns:Podmiot1>")
                ' Spaces and dashes are removed. If the first two characters are not numeric, they
                ' are taken as a country prefix and dropped. For example, "PL 123-456-78-90"
                ' becomes "PL1234567890" and then "1234567890".
                _SW.WriteLine("<tns:NIP>" & IIf(IsNumeric(Mid(_NIP.Replace(" ", "").Replace("-", ""), 1, 2)) = False, Mid(_NIP.Replace(" ", "").Replace("-", ""), 3, 50), _NIP.Replace(" ", "").Replace("-", "")) & "</tns:NIP>")
                _SW.WriteLine("<tns:PelnaNazwa>" & System.Security.SecurityElement.Escape(_Firma.Trim) & "</tns:PelnaNazwa>")
                _SW.WriteLine("</tns:Podmiot1>")
                '    End<tns:Podmiot></tns:Podmiot>---------------------------------------------------------------------------------

                Dim _LiczbaWierszySprzedazy As Integer = 0
                ' Holds the sum of already-rounded VAT amounts for the 5, 8 and 23 rates. It is
                ' written as PodatekNalezny in the control block.
                Dim _PodatekNalezny As Double = 0

                ' ----------------------------------------------------------------------------------

                For Each _Dok1 As JK_Struktury.Dokument_VAT_Class In _Dokumenty.Dokumenty_VAT

                    Dim _Pomijaj As Boolean = False

                    ' When the checkbox is ticked, documents without a buyer NIP are left out.
                    ' They are not counted in the row numbering or the control totals.
                    If CheckBox_PomijajParagony.Checked And _Dok1.Podmiot.Nip.Trim = "" Then _Pomijaj = True

                    If _Pomijaj = False Then


                        JK_Progres.Label.Text = "Eksport dokumentu: " & _Dok1.NrDokumentu
                        Application.DoEvents()
                        ' LpSprzedazy numbers only exported rows, so skipped documents leave no
                        ' gaps.
                        _LiczbaWierszySprzedazy += 1

                        _SW.WriteLine("<tns:SprzedazWiersz>")
                        _SW.WriteLine("<tns:LpSprzedazy>" & CStr(_LiczbaWierszySprzedazy) & "</tns:LpSprzedazy>")
                        _SW.WriteLine("<tns:NrKontrahenta>" & (_Dok1.Podmiot.Nip_Kraj & _Dok1.Podmiot.Nip).Trim & "</tns:NrKontrahenta>")
                        _SW.WriteLine("<tns:NazwaKontrahenta>" & System.Security.SecurityElement.Escape(_Dok1.Podmiot.Nazwa) & "</tns:NazwaKontrahenta>")
                        ' The address is written as "postcode city, street". An empty postcode
                        ' still leaves the leading space.
                        _SW.WriteLine("<tns:AdresKontrahenta>" & System.Security.SecurityElement.Escape(_Dok1.Podmiot.Adres.KodPocztowy & " " & _Dok1.Podmiot.Adres.Miasto & ", " & _Dok1.Podmiot.Adres.Ulica) & "</tns:AdresKontrahenta>")
                        _SW.WriteLine("<tns:DowodSprzedazy>" & System.Security.SecurityElement.Escape(_Dok1.NrDokumentu) & "</tns:DowodSprzedazy>")
                        _SW.WriteLine("<tns:DataWystawienia>" & Format(_Dok1.DataWystawienia, "yyyy-MM-dd") & "</tns:DataWystawienia>")
                        _SW.WriteLine("<tns:DataSprzedazy>" & Format(_Dok1.DataOperacji, "yyyy-MM-dd") & "</tns:DataSprzedazy>")


                        For Each _Poz As JK_Struktury.Dokument_VAT_Class.Pozycja In _Dok1.Pozycje

                            ' Taxed 0% rows go into K_13, ZW rows into K_10 and NP rows into
                            ' K_11. None of them adds to PodatekNalezny.
                            If _Poz.StawkaVAT = 0 And _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.Opodatkowane Then
                                ' Amounts pass through text: "." becomes "," before CDbl, the
                                ' value is rounded to two places away from zero, and "," goes back
                                ' to "." for the XML. For example, 0.125 becomes 0.13 and is
                                ' written as "0.13".
                                _SW.WriteLine("<tns:K_13>" & Math.Round(CDbl(JK_Null(_Poz.Netto_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_13>")
                            End If

                            If _Poz.StawkaVAT = 0 And _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.ZW Then
                                _SW.WriteLine("<tns:K_10>" & Math.Round(CDbl(JK_Null(_Poz.Netto_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_10>")
                            End If

                            If _Poz.StawkaVAT = 0 And _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.NP Then
                                _SW.WriteLine("<tns:K_11>" & Math.Round(CDbl(JK_Null(_Poz.Netto_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_11>")
                            End If

                            If _Poz.StawkaVAT = 5 And _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.Opodatkowane Then
                                _SW.WriteLine("<tns:K_15>" & Math.Round(CDbl(JK_Null(_Poz.Netto_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_15>")
                                _SW.WriteLine("<tns:K_16>" & Math.Round(CDbl(JK_Null(_Poz.VAT_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_16>")

                                _PodatekNalezny += Math.Round(CDbl(JK_Null(_Poz.VAT_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero)
                            End If


                            If _Poz.StawkaVAT = 8 And _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.Opodatkowane Then
                                _SW.WriteLine("<tns:K_17>" & Math.Round(CDbl(JK_Null(_Poz.Netto_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_17>")
                                _SW.WriteLine("<tns:K_18>" & Math.Round(CDbl(JK_Null(_Poz.VAT_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_18>")

                                _PodatekNalezny += Math.Round(CDbl(JK_Null(_Poz.VAT_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero)
                            End If


                            ' A 23% position writes net to K_19 and VAT to K_20. For example, net
                            ' 100 and VAT 23 adds 23 to the running tax total.
                            If _Poz.StawkaVAT = 23 And _Poz.StawkaVAT_Flaga = JK_Struktury.Dokument_VAT_Class.Pozycja._StawkaVAT_Flaga.Opodatkowane Then

                                _SW.WriteLine("<tns:K_19>" & Math.Round(CDbl(JK_Null(_Poz.Netto_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_19>")
                                _SW.WriteLine("<tns:K_20>" & Math.Round(CDbl(JK_Null(_Poz.VAT_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:K_20>")

                                _PodatekNalezny += Math.Round(CDbl(JK_Null(_Poz.VAT_Wal, 0).ToString.Replace(".", ",")), 2, MidpointRounding.AwayFromZero)
                            End If


                        Next


                        _SW.WriteLine("</tns:SprzedazWiersz>")
                        ' The writer is flushed after each row, so the rows written so far reach
                        ' the file before the next document.
                        _SW.Flush()

                    End If


                Next

                ' The control block is written only if at least one row was exported. If every
                ' document was skipped, the file has a header and subject but no sales section.
                If _LiczbaWierszySprzedazy > 0 Then
                    _SW.WriteLine("<tns:SprzedazCtrl>")
                    _SW.WriteLine("<tns:LiczbaWierszySprzedazy>" & CStr(_LiczbaWierszySprzedazy) & "</tns:LiczbaWierszySprzedazy>")
                    _SW.WriteLine("<tns:PodatekNalezny>" & Math.Round(_PodatekNalezny, 2, MidpointRounding.AwayFromZero).ToString.Replace(",", ".") & "</tns:PodatekNalezny>")
                    _SW.WriteLine("</tns:SprzedazCtrl>")
                End If

                _SW.WriteLine("</tns:JPK>")
                _SW.Flush()
                _SW.Close()
            Catch ex As Exception
                ' On failure the partly written file is closed and left in the folder. The form is
                ' enabled again, since the normal path below is skipped.
                If Not IsNothing(_SW) Then _SW.Close()
                JK_Progres_Ukryj(JK_Progres)
                Me.Enabled = True
                JK_Komunikat(_Tlo.czerwony, _Ikona.Maska_Error, "Błąd", ex.Message)
                Exit Sub
            End Try

            JK_Progres_Ukryj(JK_Progres)
            ' Export is disabled after success. Only a new load in Wczytaj_PLIK_xls enables it
            ' again.
            Button_Zapisz.Enabled = False
            Me.Enabled = True
            JK_Komunikat(_Tlo.zielony, _Ikona.Informacja, , "||Zakończono eksport dokumentów.||Dokumenty zapisano w " & JK_LastChar(FolderBrowserDialog1.SelectedPath, "\"))


        End If

    End Sub




End Class
