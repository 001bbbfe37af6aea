''' <summary>
''' Fills the About box from the assembly's information when it loads, using the assembly file name
''' when Title is empty.
''' </summary>
Public NotInheritable Class AcercaDe

    Private Sub AcercaDe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' Version.Text serves as the format string, so its placeholders 0 to 3 receive major,
        ' minor, build and revision.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        Copyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
End Class
