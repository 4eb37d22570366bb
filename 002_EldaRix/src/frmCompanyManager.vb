' Manages companies and their users in one window: a drop-down is filled with company names, and
' choosing one loads that company's users into a sortable list view with name, email and title
' columns. MyCompany holds the current company and is the key every user action works with; the
' drop-down's change event sets it, and the user actions fill it from the drop-down's text when it
' is empty. Company and user editing happen in separate forms held in WithEvents fields, and their
' Closed events refresh the lists here. Users can also be read from an Active Directory domain
' over LDAP and copied into a user settings object for the current company.
Imports System.Windows.Forms.ListView
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.StreamReader
Imports Microsoft.Win32
Imports System.DirectoryServices
Imports System.Xml
Imports System.Management

Partial Public Class frmCompanyManager
    ''' <summary>
    ''' WithEvents ties this form's Closed event to InfoClosed. Assigning a new form here unhooks
    ''' the one before it, so only the most recently opened company form triggers a refresh.
    ''' </summary>
    Dim WithEvents cInfo As frmCompanyInfo
    ''' <summary>
    ''' Current company name. FillUserList, ImportUsers, cmdAdd and the user forms all read it, and
    ''' it can differ from cmbCompany.Text until the change event runs.
    ''' </summary>
    Dim MyCompany As String
    ''' <summary>
    ''' Index of the list-view column last clicked, which FillUserList reuses to sort again after
    ''' each reload.
    ''' </summary>
    Dim SortColumn As Integer = 0
    ''' <summary>
    ''' Same WithEvents rule as cInfo: only the user-properties form opened last will call PropClose
    ''' when it closes.
    ''' </summary>
    Dim WithEvents UserProp As frmUserProperties
    Private Sub frmCompanyManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillCompanies()
        FillUserList()
    End Sub
    ''' <summary>
    ''' If the name list is empty or missing, UBound throws, the outer Catch leaves the combo empty,
    ''' and setting SelectedIndex on an empty combo throws and is ignored as well.
    ''' </summary>
    Private Sub FillCompanies()
        Dim Companies() As String = PS.EnumerateCompanyNames
        Dim X As Integer
        cmbCompany.Items.Clear()
        Try
            For X = 0 To UBound(Companies)
                Try
                    If Companies(X) <> "" Then cmbCompany.Items.Add(Companies(X))
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Try
            ' Selecting index 0 raises SelectedIndexChanged, which overwrites MyCompany with the
            ' first company and reloads the user list.
            cmbCompany.SelectedIndex = 0
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmdNewCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewCompany.Click
        cInfo = New frmCompanyInfo
        cInfo.Show()
    End Sub

    Private Sub cmdRefreshCompanies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshCompanies.Click
        FillCompanies()
    End Sub

    Private Sub cmdEditCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditCompany.Click
        If cmbCompany.Text <> "" Then
            cInfo = New frmCompanyInfo(cmbCompany.Text)
            cInfo.Show()
        End If
    End Sub
    Private Sub InfoClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cInfo.Closed
        ' MyCompany is saved first because FillCompanies resets the selection to the first
        ' company. The saved name is then selected again; if it no longer exists, the first
        ' company stays selected.
        Dim LastCompany As String = MyCompany
        FillCompanies()
        SelectCompany(LastCompany)
    End Sub
    Private Sub cmbCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCompany.SelectedIndexChanged
        MyCompany = cmbCompany.Text
        FillUserList()
    End Sub
    Private Sub SelectCompany(ByVal Name As String)
        Try : Dim X As Integer
            For X = 0 To cmbCompany.Items.Count - 1
                ' This compares an Object item with a String under late binding. The first match
                ' is selected, which fires the change event.
                If cmbCompany.Items(X) = Name Then
                    cmbCompany.SelectedItem = cmbCompany.Items(X)
                    Exit Sub
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If cmbCompany.Text = "" Then Exit Sub
        If MsgBox("Are you sure that you want to permanantly delete this company?", MsgBoxStyle.YesNo, "Delete Company?") = vbYes Then
            Try
                ' Example: for company X the file deleted is GetClientsPath() & "\Company_X.xml".
                ' The combo is refilled whether or not the delete worked.
                File.Delete(GetClientsPath() & "\Company_" & cmbCompany.Text & ".xml")
            Catch ex As Exception
                MsgBox("Failed to delete " & GetClientsPath() & "\Company_" & cmbCompany.Text & ".xml." & vbCrLf & vbCrLf & ex.Message)
            End Try
            FillCompanies()
        End If
    End Sub
    Private Sub FillUserList()
        If MyCompany = "" Then MyCompany = cmbCompany.Text
        If MyCompany = "" Then Exit Sub
        lstUsers.BeginUpdate()
        lstUsers.Items.Clear()
        ' A local PS that stands for the chosen company hides the form-level one inside this
        ' method.
        Dim PS As VNCScanSettings.Company = New VNCScanSettings.Company(MyCompany)
        Dim Users() As String = PS.EnumerateUsers
        Dim X As Integer
        Dim User As VNCScanSettings.Users
        Dim ThisItem As ListViewItem
        Try
            ' One Users object is built from the first name and then renamed for each row. An
            ' empty or missing name list throws here, so the list stays empty, yet SortBy and
            ' EndUpdate still run and BeginUpdate stays balanced.
            User = New VNCScanSettings.Users(Users(0), MyCompany)
            For X = 0 To UBound(Users)
                User.UserName = Users(X)
                ThisItem = New ListViewItem
                ThisItem.Text = Users(X)
                ' Subitems are added in column order: email, then title, after the user name.
                ThisItem.SubItems.Add(User.EmailAddress)
                ThisItem.SubItems.Add(User.Title)
                lstUsers.Items.Add(ThisItem)
            Next

        Catch ex As Exception
        End Try
        SortBy(SortColumn)
        lstUsers.EndUpdate()
    End Sub
    Private Sub SortBy(ByVal column As Integer)
        If lstUsers.View <> View.Details Then

            Debug.WriteLine("Info: The ColumnClick sort code " & _
                            "only works if .View=View.Details.")
            Return
        End If
        ' Static keeps one sorter across calls for this form. On the first call the sorter is
        ' assigned to the list view, which sorts at once. Later calls only change its settings and
        ' call Sort().
        Static sorter As ListViewItemSorterClass

        If sorter Is Nothing Then
            sorter = New ListViewItemSorterClass
            lstUsers.ListViewItemSorter = Nothing
        End If

        sorter.CultureInfoName = "iv"
        sorter.Column = column
        ' The column type is detected from the rows on each call, so the sort follows the data now
        ' in that column.
        sorter.ColumnType = sorter.DetectColumnType(lstUsers, column)
        sorter.CompareMethod = CompareMethod.Binary
        sorter.CompareFromLeftToDiff = False
        ' Toggle SortOrder.
        sorter.InvertSortOrder()
        sorter.SortOrder = SortOrder.Ascending

        If lstUsers.ListViewItemSorter Is Nothing Then
            lstUsers.ListViewItemSorter = sorter
        Else
            lstUsers.Sort()
        End If
    End Sub
    Private Sub lstUsers_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstUsers.ColumnClick
        SortColumn = e.Column
        SortBy(SortColumn)
    End Sub
    Private Sub lstUsers_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUsers.DoubleClick
        If lstUsers.SelectedItems.Count > 0 Then
            UserProp = New frmUserProperties
            UserProp.LoadUser(lstUsers.SelectedItems(0).Text, MyCompany)
            UserProp.Show()

        End If
    End Sub
    Private Sub PropClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserProp.Closed
        FillUserList()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        If lstUsers.SelectedItems.Count > 0 Then
            UserProp = New frmUserProperties
            UserProp.LoadUser(lstUsers.SelectedItems(0).Text, MyCompany)
            UserProp.Show()
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim X As Integer
        Dim PS As VNCScanSettings.Users
        Try
            PS = New VNCScanSettings.Users(lstUsers.SelectedItems(0).Text, MyCompany)
            ' The list view is not refilled until after the loop, so SelectedItems keeps its
            ' indexes while each selected user is deleted. With nothing selected, SelectedItems(0)
            ' throws at construction and nothing is deleted.
            For X = 0 To lstUsers.SelectedItems.Count - 1
                PS.DeleteUser(lstUsers.SelectedItems(X).Text)
            Next
        Catch ex As Exception

        End Try
        FillUserList()
    End Sub
    Private Sub ImportUsers(ByVal DomainName As String)
        ' An attribute missing from a result is read as an empty string.
        If MyCompany = "" Then MyCompany = cmbCompany.Text
        If MyCompany = "" Then
            MsgBox("Please fill in a company name before importing users.")
            Exit Sub
        End If
        Domain = DomainName
        Dim DomainPath As String = "LDAP://" & DomainName
        Dim entry As New DirectoryEntry(DomainPath)
        Dim objSearcher As DirectorySearcher = Nothing
        Dim AllResults As SearchResultCollection = Nothing
        Try
        ' Credentials are set only when both a stored name and a stored password exist. The
        ' password is decrypted with the user name as the second argument. Otherwise
        ' DirectoryEntry binds with the process's own credentials.
        If PS.WindowsUserName <> "" And PS.WindowsPassword <> "" Then
            entry.Username = PS.WindowsUserName
            entry.Password = Decrypt(PS.WindowsPassword, PS.WindowsUserName)
        End If
        objSearcher = New DirectorySearcher(entry)
        Dim Results As SearchResult
        ' Requiring objectCategory=user as well as objectClass=user leaves out computer accounts,
        ' whose objectClass also contains user.
        objSearcher.Filter = "(&(objectClass=user)(objectCategory=user))"
        ' Subtree scope searches everything below the domain root, and PropertiesToLoad limits
        ' each result to the listed attributes.
        objSearcher.SearchScope = SearchScope.Subtree
        objSearcher.PropertiesToLoad.Add("givenName")
        objSearcher.PropertiesToLoad.Add("department")
        objSearcher.PropertiesToLoad.Add("description")
        objSearcher.PropertiesToLoad.Add("notes")
        objSearcher.PropertiesToLoad.Add("initials")
        objSearcher.PropertiesToLoad.Add("sn")
        objSearcher.PropertiesToLoad.Add("telephoneNumber")
        objSearcher.PropertiesToLoad.Add("title")
        objSearcher.PropertiesToLoad.Add("mail")
        objSearcher.PropertiesToLoad.Add("sAMAccountName")
        objSearcher.PropertiesToLoad.Add("userPrincipalName")

        Dim User As VNCScanSettings.Users = New VNCScanSettings.Users("", MyCompany)
        Dim DomainArray() As String
        Dim D As String
        AllResults = objSearcher.FindAll
        For Each Results In AllResults
            Try
            ' Entries with an empty account name are skipped; a user that cannot be stored is logged
            ' and the import goes on with the next.
            If FirstValue(Results, "sAMAccountName") <> "" Then
                User.UserName = FirstValue(Results, "sAMAccountName")
                With User
                    .Company = MyCompany
                    .Department = FirstValue(Results, "department")
                    .Description = FirstValue(Results, "description")
                    .EmailAddress = FirstValue(Results, "mail")
                    .FirstName = FirstValue(Results, "givenName")
                    .Initials = FirstValue(Results, "initials")
                    .LastName = FirstValue(Results, "sn")
                    .Notes = FirstValue(Results, "notes")
                    .Telephone = FirstValue(Results, "telephoneNumber")
                    .Title = FirstValue(Results, "title")
                    .UserName = FirstValue(Results, "sAMAccountName")
                    D = FirstValue(Results, "userPrincipalName")
                    ' InStr gives the position of the first @, and zero counts as False. Example:
                    ' "a@b" splits into "a" and "b", so Domain becomes "b". A name without @
                    ' leaves Domain as the previous user set it.
                    If InStr(D, "@") Then
                        DomainArray = Split(D, "@")
                        .Domain = DomainArray(1)
                    End If
                End With
            End If
            Catch ex As Exception
                DW("Importing a user from " & DomainName & ": " & ex.Message)
            End Try
        Next
        Catch ex As Exception
            MsgBox("Failed to import users from " & DomainName & "." & vbCrLf & vbCrLf & ex.Message)
        Finally
            ' The Finally disposes the results, the searcher and the entry in that order, even
            ' after an early failure; the null checks cover failures before they were created.
            If AllResults IsNot Nothing Then AllResults.Dispose()
            If objSearcher IsNot Nothing Then objSearcher.Dispose()
            entry.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only the first value of a multi-valued attribute is returned. An attribute that is absent,
    ''' or present with no values, gives "".
    ''' </summary>
    Private Function FirstValue(ByVal Result As SearchResult, ByVal Name As String) As String
        If Result.Properties.Contains(Name) AndAlso Result.Properties(Name).Count > 0 Then
            Return CStr(Result.Properties(Name).Item(0))
        End If
        Return ""
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If MyCompany = "" Then MyCompany = cmbCompany.Text
        If MyCompany = "" Then
            MsgBox("Please fill in a company name before adding users.")
            Exit Sub
        End If
        UserProp = New frmUserProperties
        ' The new form gets the company name, and because UserProp is WithEvents, closing it
        ' reloads this list through PropClose.
        UserProp.SetCompany(MyCompany)
        UserProp.Show()
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        If MyCompany = "" Then MyCompany = cmbCompany.Text
        If MyCompany = "" Then
            MsgBox("Please fill in a company name before importing users.")
            Exit Sub
        End If
        Dim DomainForm As frmImportUsers
        DomainForm = New frmImportUsers
        DomainForm.Show()
        ' GetDomain is read right after Show and the form is closed straight away. An empty result
        ' means no import and no reload.
        Dim ThisDomain As String = DomainForm.GetDomain
        DomainForm.Close()
        If ThisDomain <> "" Then
            ImportUsers(ThisDomain)
            FillUserList()
        End If
    End Sub
End Class
