' Temporary empty shell that keeps the build green until its own issue lands.
Public Class FrmLayout : Inherits Form : End Class
