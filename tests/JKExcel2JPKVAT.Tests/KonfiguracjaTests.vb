Imports JK_Bibliotekax_4.Module_JK_Funkcje

Public Class KonfiguracjaTests

    ''' <summary>Opens the configuration as the options menu does; Zmiana edits Form2 and closes it.</summary>
    Private Shared Sub Konfiguruj(Okna As Okna, Forma As JK_Bibliotekax_4.Form_Pusta, Zmiana As Action(Of Form, Dictionary(Of String, DataGridViewCell)))
        ' Form2_Akcja runs when the Okna timer finds Form2 shown modally. Column 1 of each grid
        ' row holds the setting's name and becomes the dictionary key. The action gets the value
        ' cell from column 2, so Zmiana can edit a setting by its name. A name listed twice would
        ' make ToDictionary throw.
        Okna.Form2_Akcja = Sub(f) Zmiana(f, CType(f.Controls.Find("DGV_Parametry", True)(0), DataGridView).Rows.Cast(Of DataGridViewRow).
                                           ToDictionary(Function(w) CStr(w.Cells(1).Value), Function(w) w.Cells(2)))
        ' Item 0 is the "Konfiguracja" entry that the Form_Pusta constructor adds first. Clicking
        ' it calls Konfiguracja_Call on the form by name.
        Forma._Form_Opcje.Items(0).PerformClick()
    End Sub

    <Fact>
    Public Sub Configured_sheet_and_cells_are_used_by_the_next_load()
        Using _Okna As New Okna, _Forma = _Okna.Uruchom()
            Try
                Konfiguruj(_Okna, _Forma, Sub(f, p)
                                              p("Nazwa arkusza").Value = "Faktury"
                                              p("Komórka: Numer dokumentu").Value = "B2"
                                              ' Zapisz ends the grid edit, writes every row to the
                                              ' registry, then closes Form2.
                                              CType(f, JK_Excel2JPK_VAT.Form2).Button_Zapisz.PerformClick()
                                          End Sub)
                Dim _Folder = Nowy_Folder()
                Zapisz_Skoroszyt(IO.Path.Combine(_Folder, "f.xls"), "Faktury", "I1", Dzien(4), "I2", Dzien(4), "B2", "FV 9/2026", "F11", "inna")
                ' Only B2 holds the number, and F11 holds "inna". So "FV 9/2026" in the first cell
                ' shows the configured cell was read, and the sheet named Faktury shows the
                ' configured sheet name was used.
                Assert.Equal("FV 9/2026", Assert.Single(WczytajTests.Wczytaj(_Forma, _Folder).Rows.Cast(Of DataGridViewRow)).Cells(0).Value)

                ' Closed without "Zapisz": nothing is stored.
                Konfiguruj(_Okna, _Forma, Sub(f, p)
                                              p("Nazwa arkusza").Value = "Inny"
                                              f.Close()
                                          End Sub)
                ' Rejestr_Odczytaj reads the registry, so "Faktury" still being there shows that
                ' closing without Zapisz stored nothing.
                Assert.Equal("Faktury", Rejestr_Odczytaj("Nazwa arkusza"))
            Finally
                ' The registry outlives the test, so the finally block restores the sheet
                ' "Arkusz1" and cell F11 that the Folder_Faktur workbooks and the other tests
                ' depend on.
                Rejestr_Zapisz("Nazwa arkusza", "Arkusz1")
                Rejestr_Zapisz("Komórka: Numer dokumentu", "F11")
            End Try
        End Using
    End Sub

End Class
