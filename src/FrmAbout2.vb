' Temporary empty shell that keeps the build green until its own issue lands.
Public Class FrmAbout2 : Inherits Form : End Class
