''' <summary>
''' Shows an about dialog. When the form loads, it reads the metadata of the running assembly once.
''' It puts the product name into both the title bar and a label, and prefixes the version text with
''' "バージョン ". OK only closes the form.
''' </summary>
Public Class frmAbout2
#Region " 関数 "
    ''' <summary>
    ''' 製品名、バージョン、著作権はアセンブリから取る
    ''' </summary>
    Private Sub frmAbout2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objInfo As New ApplicationServices.AssemblyInfo(System.Reflection.Assembly.GetExecutingAssembly())

        Me.Text = objInfo.ProductName & " のバージョン情報"
        lblProductName.Text = objInfo.ProductName
        lblVersion.Text = "バージョン " & objInfo.Version.ToString
        lblCopyright.Text = objInfo.Copyright
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
#End Region
End Class
