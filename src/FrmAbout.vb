''' <summary>
''' The About box of Mnu_About_Click: the start dialog (FrmAboutStart) shown again, with the program's
''' name, version and OK button.
''' </summary>
Public Class FrmAbout
    Inherits FrmAboutStart
End Class
