Imports JK_Bibliotekax_4.Module_JK_Funkcje

Public Class WczytajTests

    ''' <summary>Loads the folder through the window: "Wczytaj pliki", the picker confirmed where it opens.</summary>
    Public Shared Function Wczytaj(Forma As Form, Folder As String) As DataGridView
        ' The folder is stored as the last location, and the picker that Okna confirms is expected
        ' to return it.
        Rejestr_Zapisz("Ostatnia lokalizacja plików", Folder)
        CType(Forma.Controls.Find("Button_Wczytaj", True)(0), Button).PerformClick()
        Return CType(Forma.Controls.Find("DGV_Dok", True)(0), DataGridView)
    End Function

    Private Shared Function Wiersze(Siatka As DataGridView) As List(Of Object())
        ' Each row becomes an array of its cell values, sorted by the first cell (the document
        ' number). This makes the expected order independent of the order the files were read.
        Return Siatka.Rows.Cast(Of DataGridViewRow).Select(Function(w) w.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value).ToArray()).OrderBy(Function(w) w(0)).ToList()
    End Function

    <Fact>
    Public Sub Load_lists_the_invoices_of_the_period()
        Using _Okna As New Okna, _Forma = _Okna.Uruchom()
            Dim _Wiersze = Wiersze(Wczytaj(_Forma, Folder_Faktur()))

            ' f3 is dated the 20th, outside days 1 to 10, so only two invoices are listed.
            Assert.Equal(2, _Wiersze.Count)
            ' Net is 100.5 + 50.0 = 150.5 and VAT is 23.12 + 4.0 = 27.12, giving 177.62 gross. The
            ' date is I2 (day 2), not I1 (day 3). "PL 123-456-78-90" shows without spaces or
            ' dashes.
            Assert.Equal(New Object() {"FV 1/2026", Dzien(2), "PL1234567890", "Alfa Sp. z o.o.", 150.5, 27.12, 177.62}, _Wiersze(0))
            ' f2 has net 200 + 30 = 230 and VAT 0.0. It has no C16, so its NIP is expected empty.
            Assert.Equal(New Object() {"FV 2/2026", Dzien(9), "", "Jan Kowalski", 230.0, 0.0, 230.0}, _Wiersze(1))
            ' The button caption is expected to end with the number of invoices loaded.
            Assert.EndsWith(": 2", _Forma.Button_Zapisz.Text)
            Assert.True(_Forma.Button_Zapisz.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Load_errors_are_reported()
        Using _Okna As New Okna, _Forma = _Okna.Uruchom()
            Dim _Folder = Folder_Faktur()
            ' This workbook lacks a sheet named Arkusz1, and the Workbook stub throws COMException
            ' for a missing sheet name. The test expects two messages and the export button
            ' disabled.
            Zapisz_Skoroszyt(IO.Path.Combine(_Folder, "bez arkusza.xls"), "Inny", "I1", Dzien(3))
            Wczytaj(_Forma, _Folder)
            Assert.Equal(2, _Okna.Komunikaty.Count)
            Assert.False(_Forma.Button_Zapisz.Enabled)

            ' A cell that holds no date is named in the status bar; the invoice falls out of the period.
            _Folder = Nowy_Folder()
            ' I2 holds the text "brak", which JK_Data_Parse cannot read, so it gives an empty
            ' date. The test expects the context "Pole: Data Operacji" in the status bar and no
            ' row, the empty date lying outside the period.
            Zapisz_Skoroszyt(IO.Path.Combine(_Folder, "zla data.xls"), "Arkusz1", "I1", Dzien(3), "I2", "brak", "F11", "FV 4")
            Assert.Equal(0, Wczytaj(_Forma, _Folder).Rows.Count)
            Assert.Contains("Pole: Data Operacji", _Forma.TSL_Status.Text)
            Assert.False(_Forma.Button_Zapisz.Enabled)
        End Using
    End Sub

End Class
