' Temporary empty shell that keeps the build green until its own issue lands.
Public Class FrmPDFready : Inherits Form : End Class
