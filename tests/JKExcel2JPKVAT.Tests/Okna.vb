Imports JK_Excel2JPK_VAT

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the program's modal windows while a test drives it: each message is noted and closed
''' with OK, the folder picker is confirmed where it opens, Form2 goes to Form2_Akcja.
''' </summary>
Public Class Okna
    Implements IDisposable

    Public ReadOnly Komunikaty As New List(Of String)
    Public Form2_Akcja As Action(Of Form)
    Private ReadOnly _Obsluzone As New HashSet(Of Form)
    Private WithEvents _Zegar As New Timer With {.Interval = 100, .Enabled = True}

    Private Sub _Zegar_Tick(sender As Object, e As EventArgs) Handles _Zegar.Tick
        ' A dialog that was closed may be shown again later (Form1 keeps its folder picker).
        _Obsluzone.RemoveWhere(Function(f) Not f.Visible)
        For Each _Okno As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not _Okno.Modal OrElse Not _Okno.Visible OrElse Not _Obsluzone.Add(_Okno) Then Continue For
            If _Okno.Name = "JK_Komunikat" Then
                Komunikaty.Add(_Okno.Controls("Tekst").Text)
                _Okno.AcceptButton.PerformClick()
            ElseIf TypeOf _Okno Is Form2 Then
                Form2_Akcja(_Okno)
            Else
                _Okno.AcceptButton.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Form1 created and shown as the program does it.</summary>
    Public Function Uruchom() As Form1
        Dim _Forma As New Form1
        _Forma.Show()
        Return _Forma
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _Zegar.Dispose()
    End Sub
End Class
