''' <summary>
''' Asks the format of an untitled album's first save (FileUpdate, Save As) when the setting
''' D_SaveType is neither 1 nor 2: D_SaveType2 = 1 saves a .wpf, 2 a .wpb with its images.
''' </summary>
Public Class FrmSaveType

    Private Sub FrmSaveType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Until OK is pressed nothing is chosen, and closing the dialog cancels the save.
        D_SaveType2 = 0
        Cxl = True
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        If RdbWpf.Checked = True Then
            D_SaveType2 = 1
        Else
            D_SaveType2 = 2
        End If
        Cxl = False
        Me.Close()
    End Sub

    Private Sub BtnCxl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCxl.Click
        Me.Close()
    End Sub

End Class
