Imports System.Reflection

''' <summary>Version information: product name, version and copyright from the assembly's attributes.</summary>
Public Class frmAbout2

    Private Sub frmAbout2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim asm As Assembly = GetType(frmAbout2).Assembly

        ' Takes the main window's icon so this dialog shows the same one.
        Me.Icon = frmMain.Icon
        lbProduct.Text = CType(Attribute.GetCustomAttribute(asm, GetType(AssemblyProductAttribute)), AssemblyProductAttribute).Product
        lbVersion.Text = "Version " & asm.GetName().Version.ToString
        lbCopyright.Text = CType(Attribute.GetCustomAttribute(asm, GetType(AssemblyCopyrightAttribute)), AssemblyCopyrightAttribute).Copyright
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
