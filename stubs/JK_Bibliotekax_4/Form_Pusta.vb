' Stand-in for the base form of the author's shared library JK_Bibliotekax_4, which is not in the
' repository: status strips at the top and the bottom, and the form's options menu.

Public Class Form_Pusta
    Inherits Form

    Public WithEvents SS_Gorny As New StatusStrip With {.Dock = DockStyle.Top, .Visible = False}
    Public WithEvents SS_Dolny As New StatusStrip With {.Visible = False}
    Public WithEvents TSL_Status As New ToolStripStatusLabel
    Public WithEvents _Form_Opcje As New ContextMenuStrip

    Public Sub New()
        SS_Gorny.Items.Add(New ToolStripDropDownButton("Opcje") With {.DropDown = _Form_Opcje})
        SS_Dolny.Items.Add(TSL_Status)
        ' The form that inherits this one holds Konfiguracja_Call; it is called late bound.
        _Form_Opcje.Items.Add("Konfiguracja", Nothing, Sub() CallByName(Me, "Konfiguracja_Call", CallType.Method))
        Controls.Add(SS_Gorny)
        Controls.Add(SS_Dolny)
    End Sub
End Class
