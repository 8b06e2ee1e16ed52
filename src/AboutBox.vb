''' <summary>
''' Fills the window title and labels from the attributes of the assembly holding this class when it
''' loads, and closes when OK is clicked.
''' </summary>
Public Class AboutBox

    Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The program's own assembly, whichever program hosts the window.
        Dim info As New ApplicationServices.AssemblyInfo(GetType(AboutBox).Assembly)
        Me.Text = "关于 " & info.Title
        Label_ProductName.Text = info.ProductName
        Label_Version.Text = "版本 " & info.Version.ToString
        Label_Copyright.Text = info.Copyright
        TextBox_Description.Text = info.Description
    End Sub

    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        Me.Close()
    End Sub
End Class
