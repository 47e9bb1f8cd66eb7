Imports JK_Bibliotekax_4.Module_JK_Funkcje

''' <summary>
''' Settings window: every setting registered with MyApp_Par_Dodatkowe, its value editable. "Zapisz"
''' stores the values; closing it otherwise stores nothing.
''' </summary>
Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each _Parametr In MyApp_Par_Dodatkowe.Lista
            DGV_Parametry.Rows.Add(_Parametr.Grupa, _Parametr.Nazwa, Rejestr_Odczytaj(_Parametr.Nazwa))
        Next
    End Sub

    Private Sub Button_Zapisz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Zapisz.Click
        DGV_Parametry.EndEdit()
        For Each _Wiersz As DataGridViewRow In DGV_Parametry.Rows
            Rejestr_Zapisz(_Wiersz.Cells("DGV_Parametry_Nazwa").Value, JK_Null(_Wiersz.Cells("DGV_Parametry_Wartosc").Value, "").ToString)
        Next
        Me.Close()
    End Sub

End Class
