' Stand-in for the common functions of the author's shared library JK_Bibliotekax_4: the program's
' settings, messages, error reporting and the licence check. The licence check stands in for the
' licence server and always refuses, so the program runs as its demo.

Public Module Module_JK_Funkcje

    Public Enum _Tlo
        czerwony
        zielony
    End Enum

    Public Enum _Ikona
        Informacja
        Maska_Error
    End Enum

    Public _Wspolpraca_Z_Optima As Boolean
    Public _Wspolpraca_Z_Subiekt As Boolean
    Public _Czy_Jest_SQL As Boolean
    Public _Sprawdzac_Wersje As Boolean
    Public _Bledy_Do_Komunikatu As Boolean = True
    Public _Bledy_Do_Logu As Boolean
    Public _Bledy_Do_Statusu As Boolean

    Public _Czy_Wersja_Demo As Boolean = True
    Public _Licencja_Wersja As String = "DEMO"

    Private _Forma_Glowna As Form_Pusta

    Public Class Parametr_Dodatkowy
        Public Nazwa As String
        Public Domyslna As Object
        Public Grupa As String
    End Class

    ''' <summary>The program's settings, each with its default, in groups.</summary>
    Public Class Parametry_Dodatkowe_Class
        Public ReadOnly Lista As New List(Of Parametr_Dodatkowy)

        Public Sub New()
            AddNew("NIP", "", "NIP do licencji")
        End Sub

        Public Sub AddNew(Nazwa As String, Domyslna As Object, Grupa As String)
            Lista.RemoveAll(Function(p) p.Nazwa = Nazwa)
            Lista.Add(New Parametr_Dodatkowy With {.Nazwa = Nazwa, .Domyslna = Domyslna, .Grupa = Grupa})
        End Sub
    End Class

    Public MyApp_Par_Dodatkowe As New Parametry_Dodatkowe_Class

    ''' <summary>Remembers the main form and checks the licence, which the demo is left with.</summary>
    Public Sub Ustal_Connection(Forma As Form_Pusta, Moduly As String, Flaga As Boolean)
        _Forma_Glowna = Forma
        _Czy_Wersja_Demo = True
        _Licencja_Wersja = "DEMO"
        Forma.Tag = True
    End Sub

    ' The settings are kept in the registry, under the program's own key.
    Private Function Klucz_Programu() As Microsoft.Win32.RegistryKey
        Return Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\JK_Bibliotekax_4\" & If(Reflection.Assembly.GetEntryAssembly(), GetType(Form_Pusta).Assembly).GetName().Name)
    End Function

    Public Sub Rejestr_Zapisz(Klucz As String, Wartosc As String)
        Using _Klucz = Klucz_Programu()
            _Klucz.SetValue(Klucz, If(Wartosc, ""))
        End Using
    End Sub

    ''' <summary>The stored value; a registered setting never stored gives its default.</summary>
    Public Function Rejestr_Odczytaj(Klucz As String) As Object
        Using _Klucz = Klucz_Programu()
            Dim _Wartosc As Object = _Klucz.GetValue(Klucz)
            If _Wartosc IsNot Nothing Then Return _Wartosc
        End Using
        Dim _Parametr = MyApp_Par_Dodatkowe.Lista.Find(Function(p) p.Nazwa = Klucz)
        Return If(_Parametr Is Nothing, Nothing, _Parametr.Domyslna)
    End Function

    Public Function Rejestr_Czy_jest(Klucz As String) As Boolean
        Using _Klucz = Klucz_Programu()
            Return _Klucz.GetValue(Klucz) IsNot Nothing
        End Using
    End Function

    ''' <summary>Encodes a text so that it is not stored plain.</summary>
    Public Function JK_Kr(Tekst As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Tekst))
    End Function

    ''' <summary>
    ''' A cell's value as a date: a date as it is, a number as an Excel date serial, a text parsed.
    ''' Anything else gives an empty date, reported as an error where a context is given.
    ''' </summary>
    Public Function JK_Data_Parse(Wartosc As Object, Kontekst As String) As Date
        Dim _Data As Date
        If TypeOf Wartosc Is Date Then Return Wartosc
        If TypeOf Wartosc Is Double Then Return Date.FromOADate(Wartosc)
        If TypeOf Wartosc Is String AndAlso Date.TryParse(Wartosc, _Data) Then Return _Data
        If Kontekst <> "" Then JK_Blad("Błędna data: """ & Wartosc & """||" & Kontekst)
        Return Nothing
    End Function

    Private Sub JK_Blad(Tekst As String)
        If _Bledy_Do_Komunikatu Then JK_Komunikat(_Tlo.czerwony, _Ikona.Maska_Error, "Błąd", Tekst)
        If _Bledy_Do_Logu Then IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "JK_Bledy.log"), Now.ToString & " " & Tekst.Replace("||", " ") & vbCrLf)
        If _Bledy_Do_Statusu AndAlso _Forma_Glowna IsNot Nothing Then _Forma_Glowna.TSL_Status.Text = Tekst.Replace("||", " ")
    End Sub

    Public Function JK_Null(Wartosc As Object, Domyslna As Object) As Object
        If Wartosc Is Nothing OrElse IsDBNull(Wartosc) Then Return Domyslna
        Return Wartosc
    End Function

    ''' <summary>The text ending in Znak, added where it is missing.</summary>
    Public Function JK_LastChar(Tekst As String, Znak As String) As String
        If Tekst.EndsWith(Znak) Then Return Tekst
        Return Tekst & Znak
    End Function

    ''' <summary>Frees what an Excel run left behind.</summary>
    Public Sub oo()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>A modal message: "||" in the text breaks the line.</summary>
    Public Sub JK_Komunikat(Tlo As _Tlo, Ikona As _Ikona, Optional Tytul As String = "", Optional Tekst As String = "")
        Using _Okno As New Form With {.Name = "JK_Komunikat", .Text = Tytul, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                      .MaximizeBox = False, .MinimizeBox = False, .ShowInTaskbar = False, .ClientSize = New Size(440, 170),
                                      .BackColor = If(Tlo = _Tlo.czerwony, Color.MistyRose, Color.Honeydew)}
            Dim _OK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(182, 134), .BackColor = SystemColors.Control}
            _Okno.Controls.Add(New PictureBox With {.Image = If(Ikona = _Ikona.Informacja, SystemIcons.Information, SystemIcons.Error).ToBitmap, .Location = New Point(12, 12), .Size = New Size(32, 32)})
            _Okno.Controls.Add(New System.Windows.Forms.Label With {.Name = "Tekst", .Text = Tekst.Replace("||", vbCrLf), .Location = New Point(56, 12), .Size = New Size(372, 110)})
            _Okno.Controls.Add(_OK)
            _Okno.AcceptButton = _OK
            _Okno.ShowDialog()
        End Using
    End Sub

End Module
