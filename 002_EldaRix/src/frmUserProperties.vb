''' <summary>
''' Shows and edits one user's details in text boxes. LoadUser fills the boxes from a
''' VNCScanSettings.Users object built from the given user and company names, and remembers both
''' names. SetCompany only presets the company. OK runs SaveUser, which reads the names back from
''' the boxes, rejects an empty one and copies the other boxes into a new Users object; Cancel
''' closes without copying.
''' </summary>
Public Class frmUserProperties

    ''' <summary>
    ''' Names last loaded or set; SaveUser replaces them with the box contents before checking them.
    ''' </summary>
    Dim MyUser As String
    Dim MyCompany As String
    Dim User As VNCScanSettings.Users

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()
    End Sub

    Private Sub frmUserProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub
    Sub SetCompany(ByVal Company As String)

        MyCompany = Company
        txtCompany.Text = Company

    End Sub
    Public Sub LoadUser(ByVal UserName As String, ByVal companyName As String)

        ' Both names must be non-empty; otherwise the boxes keep their text and only a message
        ' appears.
        If UserName <> "" And companyName <> "" Then

            MyCompany = companyName
            MyUser = UserName

            User = New VNCScanSettings.Users(UserName, companyName)


            txtFirstName.Text = User.FirstName
            txtInitials.Text = User.Initials
            txtLastName.Text = User.LastName
            txtDescription.Text = User.Description
            txtTitle.Text = User.Title
            txtDepartment.Text = User.Department
            txtCompany.Text = User.Company
            txtUserName.Text = UserName
            txtDomain.Text = User.Domain
            txtEmailAddress.Text = User.EmailAddress
            txtNotes.Text = User.Notes
            txtTelePhone.Text = User.Telephone

        Else
            MsgBox("Either no user name or company name was provided")
        End If

    End Sub

    Private Sub SaveUser()

        ' Edits in the boxes override the remembered names, so they decide which user and company
        ' the new Users object is built for.
        If txtCompany.Text <> MyCompany Then
            MyCompany = txtCompany.Text
        End If

        If txtUserName.Text <> MyUser Then
            MyUser = txtUserName.Text
        End If

        ' With both names empty, only this message appears, since the method exits here first.
        If MyUser = "" Then
            MsgBox("User Name is a required field.")
            Exit Sub
        End If

        If MyCompany = "" Then
            MsgBox("Company name is a required field")
            Exit Sub
        End If

        If MyCompany <> "" And MyUser <> "" Then

            User = New VNCScanSettings.Users(MyUser, MyCompany)

            User.Company = txtCompany.Text
            User.Department = txtDepartment.Text
            User.Description = txtDescription.Text
            User.Domain = txtDomain.Text
            User.EmailAddress = txtEmailAddress.Text
            User.FirstName = txtFirstName.Text
            User.Initials = txtInitials.Text
            User.LastName = txtLastName.Text
            User.Notes = txtNotes.Text
            User.Telephone = txtTelePhone.Text
            User.Title = txtTitle.Text

        End If
        
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' The form closes even when SaveUser returned early on a missing name.
        SaveUser()

        Me.Close()

    End Sub
End Class
