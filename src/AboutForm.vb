Partial Public Class AboutForm

	Private Sub AboutForm_Load()
		' The labels come from the attributes of the assembly that declares AboutForm.
		Dim info As New ApplicationServices.AssemblyInfo(GetType(AboutForm).Assembly)
		lblTitle.Text = info.Title
		lblVersion.Text = "Version " & info.Version.ToString()
		lblDescription.Text = info.Description
	End Sub

End Class
