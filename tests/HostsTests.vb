Imports EldaRix
Imports Xunit

''' <summary>
''' The directory stand-in (domain eldarix.test) as the program's directory jobs read it. The other directory
''' jobs are tested in their areas: J07 in ProgramJobsTests, J33 in ComputerJobsTests, J76, J79 and J84 in
''' RemoteJobsTests.
''' </summary>
Public Class HostsTests
    ''' <summary>J107: the company manager imports the directory's users of the domain typed in.</summary>
    <Fact>
    Public Sub CompanyManager_ImportUsers_StoresTheDirectorysUsers()
        Dim company As String = "Company " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Ui(Sub() MainForm.Tools2.PerformClick())
        Dim manager As frmCompanyManager = OpenForms(Of frmCompanyManager)().Single()
        Ui(Sub() manager.cmdNewCompany.PerformClick())
        Ui(Sub()
               Dim info As frmCompanyInfo = OpenForms(Of frmCompanyInfo)().Single()
               info.txtCompanyName.Text = company
               info.cmdOK.PerformClick()
               manager.cmbCompany.SelectedItem = company
           End Sub)
        UiPost(Sub() manager.cmdImport.PerformClick())
        WaitFor(Function() OpenForms(Of frmImportUsers)().Count = 1)
        Ui(Sub()
               Dim domain As frmImportUsers = OpenForms(Of frmImportUsers)().Single()
               domain.txtDomainController.Text = "eldarix.test"
               domain.cmdOK.PerformClick()
           End Sub)
        WaitFor(Function() manager.lstUsers.Items.Count = 2)
        Assert.Equal({"asmith", "jdoe"}, Ui(Function() manager.lstUsers.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(n) n).ToArray()))
        Dim jdoe As New VNCScanSettings.Users("jdoe", company)
        Assert.Equal({"John", "Doe", "Accounts", "Works Mondays to Thursdays", "+1 555 0101", "jdoe@eldarix.test", "eldarix.test"},
                     {jdoe.FirstName, jdoe.LastName, jdoe.Department, jdoe.Notes, jdoe.Telephone, jdoe.EmailAddress, jdoe.Domain})
        Ui(Sub() manager.Close())
    End Sub
End Class
