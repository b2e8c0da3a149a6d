''' <summary>
''' The About box that Mnu_About_Click shows in the SS edition: the same name, version and OK
''' button as FrmAbout.
''' </summary>
Public Class FrmAbout2
    Inherits FrmAbout
End Class
