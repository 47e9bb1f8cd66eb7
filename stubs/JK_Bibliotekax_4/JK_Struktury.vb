' Stand-in for the VAT document structures of the author's shared library JK_Bibliotekax_4.

Namespace JK_Struktury

    Public Class Dokumenty_VAT_Class
        ''' <summary>Nothing until the first document is added.</summary>
        Public Dokumenty_VAT() As Dokument_VAT_Class

        Public Sub AddNew(Dokument As Dokument_VAT_Class)
            If Dokumenty_VAT Is Nothing Then
                Dokumenty_VAT = {Dokument}
            Else
                ReDim Preserve Dokumenty_VAT(Dokumenty_VAT.Length)
                Dokumenty_VAT(Dokumenty_VAT.Length - 1) = Dokument
            End If
        End Sub
    End Class

    Public Class Dokument_VAT_Class
        Public DataWystawienia As Date
        Public DataOperacji As Date
        Public Termin As Date
        Public FormaPlatnosci As String
        Public NrDokumentu As String
        Public Podmiot As New Podmiot_Class
        Public Pozycje As New List(Of Pozycja)

        Public Sub Pozycje_AddNew(Poz As Pozycja)
            Pozycje.Add(Poz)
        End Sub

        Public ReadOnly Property Razem_NettoWal As Double
            Get
                Return Pozycje.Sum(Function(p) p.Netto_Wal)
            End Get
        End Property

        Public ReadOnly Property Razem_VatWal As Double
            Get
                Return Pozycje.Sum(Function(p) p.VAT_Wal)
            End Get
        End Property

        Public Class Pozycja
            Public Enum _StawkaVAT_Flaga
                Opodatkowane
                ZW
                NP
            End Enum

            Public Netto_Wal As Double
            Public VAT_Wal As Double
            ''' <summary>The rate as text: "23", "8", "0".</summary>
            Public StawkaVAT As String
            Public StawkaVAT_Flaga As _StawkaVAT_Flaga
        End Class
    End Class

    Public Class Podmiot_Class
        Public Nazwa As String = ""
        Public Nip As String = ""
        Public Nip_Kraj As String = ""
        Public Adres As New Adres_Class

        Public Sub Nazwa_rozbij_na_123(Tekst As String)
            Nazwa = Tekst
        End Sub

        ''' <summary>
        ''' Spaces and dashes are removed; two leading letters are the country.
        ''' "PL 123-456-78-90" gives "PL" and "1234567890".
        ''' </summary>
        Public Sub NIP_rozbij_na_NIP_i_kraj(Tekst As String)
            Dim _Nip As String = Tekst.Replace(" ", "").Replace("-", "")
            If _Nip.Length >= 2 AndAlso Char.IsLetter(_Nip(0)) AndAlso Char.IsLetter(_Nip(1)) Then
                Nip_Kraj = _Nip.Substring(0, 2)
                Nip = _Nip.Substring(2)
            Else
                Nip_Kraj = ""
                Nip = _Nip
            End If
        End Sub
    End Class

    Public Class Adres_Class
        Public Ulica As String = ""
        Public Miasto As String = ""
        Public KodPocztowy As String = ""
    End Class

End Namespace
