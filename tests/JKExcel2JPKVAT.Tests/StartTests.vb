Imports JK_Excel2JPK_VAT

Public Class StartTests

    ''' <summary>
    ''' Both pickers are found by name anywhere in the control tree. Index 0 is the period's start
    ''' and index 1 its end.
    ''' </summary>
    Private Shared Function Okres(Forma As Form) As DateTimePicker()
        Return {CType(Forma.Controls.Find("DateTimePicker1", True)(0), DateTimePicker), CType(Forma.Controls.Find("DateTimePicker2", True)(0), DateTimePicker)}
    End Function

    <Fact>
    Public Sub Start_runs_as_demo_with_days_01_to_10()
        Using _Okna As New Okna, _Forma = _Okna.Uruchom()
            Assert.Equal("Excel 2 JPK VAT [DEMO ver." & GetType(Form1).Assembly.GetName().Version.ToString & "]", _Forma.Text)
            ' Exactly one message, the demo notice, is expected at start. The stub licence check
            ' always leaves the program as the demo.
            Assert.Contains("Wersja DEMO", Assert.Single(_Okna.Komunikaty))
            Assert.Equal({Dzien(1), Dzien(10)}, Okres(_Forma).Select(Function(p) p.Value.Date))
        End Using
    End Sub

    <Fact>
    Public Sub Demo_period_snaps_to_days_01_to_10_of_the_start_month()
        Using _Okna As New Okna, _Forma = _Okna.Uruchom()
            Dim _Okres = Okres(_Forma)
            Dim _Poprzedni As Date = Dzien(1).AddMonths(-1)

            ' Moving the start to the 15th of the previous month is expected to snap the period to
            ' the 1st to 10th of that month.
            _Okres(0).Value = _Poprzedni.AddDays(14)
            Assert.Equal({_Poprzedni, _Poprzedni.AddDays(9)}, _Okres.Select(Function(p) p.Value.Date))

            ' An end three days before that month begins still leaves the period expected at the
            ' 1st to 10th of the previous month.
            _Okres(1).Value = _Poprzedni.AddDays(-3)
            Assert.Equal({_Poprzedni, _Poprzedni.AddDays(9)}, _Okres.Select(Function(p) p.Value.Date))
        End Using
    End Sub

End Class
