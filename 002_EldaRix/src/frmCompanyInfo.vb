''' <summary>
''' Creates a company (the file Company_name.xml in GetClientsPath(), which
''' PS.EnumerateCompanyNames lists) or edits its details. The details live in the section
''' CompanyInfo of that file.
''' </summary>
Public Class frmCompanyInfo
    Private Const InfoSection As String = "CompanyInfo"
    Private MyCompany As String = ""

    Public Sub New()
        InitializeComponent()
        Me.Text = "New Company"
    End Sub

    ''' <summary>
    ''' Opens an existing company; its name is fixed because user records carry it.
    ''' </summary>
    Public Sub New(ByVal CompanyName As String)
        InitializeComponent()
        MyCompany = CompanyName
        Me.Text = "Company - " & CompanyName
        txtCompanyName.Text = CompanyName
        txtCompanyName.ReadOnly = True
        Try
            Dim XML As New clsXML.Settings("Company", CompanyFile(CompanyName))
            txtAddress.Text = XML.GetSettingStr(InfoSection, "Address", "")
            txtTelephone.Text = XML.GetSettingStr(InfoSection, "Telephone", "")
            txtEmail.Text = XML.GetSettingStr(InfoSection, "Email", "")
            txtNotes.Text = XML.GetSettingStr(InfoSection, "Notes", "")
        Catch ex As Exception
            DW(ex.ToString)
        End Try
    End Sub

    Private Function CompanyFile(ByVal CompanyName As String) As String
        Return GetClientsPath() & "\Company_" & CompanyName & ".xml"
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Name As String = Trim(txtCompanyName.Text)
        If Name = "" Then
            MsgBox("Please enter a company name.")
            Exit Sub
        End If
        If MyCompany = "" And IO.File.Exists(CompanyFile(Name)) Then
            MsgBox("The company " & Name & " already exists.")
            Exit Sub
        End If
        Try
            If Not IO.Directory.Exists(GetClientsPath()) Then IO.Directory.CreateDirectory(GetClientsPath())
            Dim XML As New clsXML.Settings("Company", CompanyFile(Name))
            XML.SaveSettingStr(InfoSection, "Name", Name)
            XML.SaveSettingStr(InfoSection, "Address", txtAddress.Text)
            XML.SaveSettingStr(InfoSection, "Telephone", txtTelephone.Text)
            XML.SaveSettingStr(InfoSection, "Email", txtEmail.Text)
            XML.SaveSettingStr(InfoSection, "Notes", txtNotes.Text)
        Catch ex As Exception
            DW(ex.ToString)
            MsgBox("Could not save the company " & Name & "." & vbCrLf & vbCrLf & ex.Message)
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
