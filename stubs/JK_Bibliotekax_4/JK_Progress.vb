' Stand-in for the progress window of the author's shared library JK_Bibliotekax_4.

Public Class JK_Progress
    Inherits Form

    Public Label As New System.Windows.Forms.Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = "Proszę czekać..."}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        ClientSize = New Size(320, 60)
        Controls.Add(Label)
    End Sub
End Class

Public Module module_jk_progres
    ''' <summary>Shows the progress window, not modal, in the middle of the form.</summary>
    Public Sub JK_Progres_Pokaz_Center_Form(Forma As Form, Progres As JK_Progress)
        Progres.Location = New Point(Forma.Left + (Forma.Width - Progres.Width) \ 2, Forma.Top + (Forma.Height - Progres.Height) \ 2)
        Progres.Show()
        Progres.Refresh()
    End Sub

    ''' <summary>Hides the window; it is shown again later, so it stays undisposed.</summary>
    Public Sub JK_Progres_Ukryj(Progres As JK_Progress)
        Progres.Hide()
    End Sub
End Module
