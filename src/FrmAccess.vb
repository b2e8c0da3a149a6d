' Temporary empty shell that keeps the build green until its own issue lands.
Public Class FrmAccess
    Inherits Form
    Public P_Bar As New ProgressBar
End Class
