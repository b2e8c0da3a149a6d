''' <summary>
''' The start dialog that FrmMain_Load shows before the main window: the program's name and
''' version, read from the assembly, and a button that closes it.
''' </summary>
Public Class FrmAboutStart

    Private Sub FrmAboutStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim asm As System.Reflection.AssemblyName = System.Reflection.Assembly.GetExecutingAssembly.GetName
        Me.Text = asm.Name
        LblName.Text = asm.Name
        LblVersion.Text = "Version " & asm.Version.ToString(3)
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub

End Class
