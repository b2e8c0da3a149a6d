' Temporary empty shell that keeps the build green until its own issue lands.
Public Class FrmPrint : Inherits Form : End Class
