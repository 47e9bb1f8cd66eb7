' Stand-in for Excel's automation (Microsoft.Office.Interop.Excel), which needs Excel and COM and
' cannot run here. It holds only the members that Form1 calls and reads the workbooks with NPOI.

''' <summary>Excel itself: it opens workbooks and is quit when the load is done.</summary>
Public Class Application
    Public Property Visible As Boolean
    Public ReadOnly Property Workbooks As New Workbooks

    ''' <summary>Each workbook is read whole when it is opened, so nothing stays open to end.</summary>
    Public Sub Quit()
    End Sub
End Class

Public Class Workbooks
    ''' <summary>Opens a workbook (.xls or .xlsx). The file is only ever read.</summary>
    Public Function Open(Filename As Object, Optional [ReadOnly] As Object = Nothing) As Workbook
        Using _Plik As New System.IO.FileStream(CStr(Filename), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
            Return New Workbook(WorkbookFactory.Create(_Plik))
        End Using
    End Function
End Class
