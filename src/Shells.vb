' Temporary empty shells that keep the build green until each part's own issue lands.
Public Class FrmAbout : Inherits Form : End Class
Public Class FrmAbout2 : Inherits Form : End Class
Public Class FrmAutoNum : Inherits Form : End Class
Public Class FrmLayout : Inherits Form : End Class
Public Class FrmPDFready : Inherits Form : End Class
Public Class FrmPass : Inherits Form : End Class
Public Class FrmPreview : Inherits Form : End Class
Public Class FrmPrint : Inherits Form : End Class
Public Class FrmSaveType : Inherits Form : End Class
Public Class FrmSetup : Inherits Form : End Class
Public Class FrmTextEdit : Inherits Form : End Class
Public Class PhotoOpenEr : Inherits Form : End Class
Public Class FrmAccess
    Inherits Form
    Public P_Bar As New ProgressBar
End Class
Partial Public Class FrmMain
    Private Sub FileLoad()
    End Sub
    Private Sub FileOpen_Sub()
    End Sub
    Private Sub FileSaveB(ByVal tmpPathName As String)
    End Sub
    Private Sub RegCon()
    End Sub
End Class
