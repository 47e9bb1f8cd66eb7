' Stand-in for Excel's Workbook, Worksheet and Range (Microsoft.Office.Interop.Excel), read with NPOI.

Public Class Workbook
    Private ReadOnly _Skoroszyt As IWorkbook

    Friend Sub New(Skoroszyt As IWorkbook)
        _Skoroszyt = Skoroszyt
    End Sub

    ''' <summary>The sheet of that name; a name the workbook lacks is an error, as in Excel.</summary>
    Public ReadOnly Property Sheets(Index As Object) As Worksheet
        Get
            Dim _Arkusz As ISheet = _Skoroszyt.GetSheet(CStr(Index))
            If _Arkusz Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Invalid index. (Exception from HRESULT: 0x8002000B (DISP_E_BADINDEX))", &H8002000B)
            Return New Worksheet(_Arkusz)
        End Get
    End Property

    Public Sub Close(Optional SaveChanges As Object = Nothing)
        _Skoroszyt.Close()
    End Sub
End Class

Public Class Worksheet
    Private ReadOnly _Arkusz As ISheet

    Friend Sub New(Arkusz As ISheet)
        _Arkusz = Arkusz
    End Sub

    ''' <summary>One cell by its A1 address.</summary>
    Public ReadOnly Property Range(Cell1 As Object) As Range
        Get
            Return New Range(_Arkusz, New NPOI.SS.Util.CellReference(CStr(Cell1)))
        End Get
    End Property
End Class

Public Class Range
    Private ReadOnly _Arkusz As ISheet
    Private ReadOnly _Adres As NPOI.SS.Util.CellReference

    Friend Sub New(Arkusz As ISheet, Adres As NPOI.SS.Util.CellReference)
        _Arkusz = Arkusz
        _Adres = Adres
    End Sub

    Public ReadOnly Property Cells As Range
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' The value as Excel gives it: Nothing for an empty cell, a Double for a number, a Date for a
    ''' number in a date format, a String, a Boolean; a formula gives its last result.
    ''' </summary>
    Public ReadOnly Property Value As Object
        Get
            Dim _Wiersz As IRow = _Arkusz.GetRow(_Adres.Row)
            Dim _Komorka As ICell = If(_Wiersz Is Nothing, Nothing, _Wiersz.GetCell(_Adres.Col))
            If _Komorka Is Nothing Then Return Nothing
            Dim _Typ As CellType = If(_Komorka.CellType = CellType.Formula, _Komorka.CachedFormulaResultType, _Komorka.CellType)
            Select Case _Typ
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(_Komorka) Then Return _Komorka.DateCellValue
                    Return _Komorka.NumericCellValue
                Case CellType.String
                    Return _Komorka.StringCellValue
                Case CellType.Boolean
                    Return _Komorka.BooleanCellValue
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property
End Class
