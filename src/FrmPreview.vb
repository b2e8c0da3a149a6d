' Temporary empty shell that keeps the build green until its own issue lands.
Public Class FrmPreview : Inherits Form : End Class
