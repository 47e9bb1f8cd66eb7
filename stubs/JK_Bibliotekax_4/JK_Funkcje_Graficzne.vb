' Stand-in for the drawing helpers of the author's shared library JK_Bibliotekax_4.

Public Module JK_Funkcje_Graficzne
    ''' <summary>
    ''' A button under the mouse turns flat, so the border colour of its FlatAppearance shows.
    ''' </summary>
    Public Sub JK_Dodaj_Handler_MouseEnter_Leave(Kontrolka As Control)
        For Each _K As Control In Kontrolka.Controls
            If TypeOf _K Is Button Then
                AddHandler _K.MouseEnter, Sub(s, e) CType(s, Button).FlatStyle = FlatStyle.Flat
                AddHandler _K.MouseLeave, Sub(s, e) CType(s, Button).FlatStyle = FlatStyle.Standard
            End If
            JK_Dodaj_Handler_MouseEnter_Leave(_K)
        Next
    End Sub
End Module
