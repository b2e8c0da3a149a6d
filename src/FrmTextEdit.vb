' Temporary empty shell that keeps the build green until its own issue lands.
Public Class FrmTextEdit : Inherits Form : End Class
