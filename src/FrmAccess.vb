''' <summary>
''' Progress window shown while several photos are checked before the bulk import. The callers
''' Show it, set its title, move P_Bar (0 to 100), Refresh it and Close it. It is TopMost, since
''' the main window is made TopMost while it is shown.
''' </summary>
Public Class FrmAccess
End Class
