''' <summary>
''' clsFileShares starts a program or document with arguments on a background thread, and shows a
''' message box if the start fails. clsFindUser connects to the HKEY_USERS hive of each given
''' computer through the remote registry and turns each SID subkey into an account name with
''' SidTranslator. LocateUser calls WhosLoggedOn once per computer and concatenates the arrays in
''' computer order, unused slots included.
''' </summary>
Public Class clsFileShares
    Public Path As String
    Public Args As String

    Public Sub New()

    End Sub

    Public Sub Open()
        ' Go runs on its own thread, so Open returns at once. Path and Args must be set before
        ' Open, because Go reads the fields when it runs.
        Dim t As New Threading.Thread(AddressOf Go)
        t.Start()

    End Sub

    Private Sub Go()
        Try
            Process.Start(Path, Args)
        Catch ex As Exception
            MsgBox("Could not connect to: " & Chr(13) & Chr(10) & Path & " " & Args)
        End Try

    End Sub
End Class


Public Class clsFindUser
    Dim mComputers As String()
    Dim mUserName As String

#Region " Constructors "
    Public Sub New(ByVal Computers As String(), ByVal Username As String)
        mComputers = Computers
        mUserName = Username
    End Sub
#End Region

    Public Function LocateUser() As String()
        Dim found As New System.Collections.Generic.List(Of String)

        'For each computer in mComputers, collect the usernames logged on
        For x = 0 To UBound(mComputers)

            found.AddRange(WhosLoggedOn(mComputers(x)))

        Next

        Return found.ToArray()

    End Function

    Public Function WhosLoggedOn(ByVal Computer As String) As String()

        Dim r As Microsoft.Win32.RegistryKey
        Dim rsid As String
        Dim result As String
        Dim strdirs As String()
        Dim i As Integer
        ' Each name is stored at the index of its subkey in the 201 slots (0 to 200). Skipped or
        ' untranslated keys leave Nothing entries, and LocateUser passes these on.
        Dim resarray(200) As String

        Try

            Dim strans As New MBC.Security.SidTranslator

            'Connect to the machine remotely
            r = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(Microsoft.Win32.RegistryHive.Users, Computer)

            'Define a new array
            ReDim strdirs(200)
            'Get the subkeys (sid values) contained in the HKEY_USERS hive
            strdirs = r.GetSubKeyNames

            'For each userid process the found sid 
            For i = 0 To UBound(strdirs)

                ' Skips empty names, names containing "classes" (the per-user _Classes keys) and
                ' ".default", so only the remaining SID keys are translated.
                If strdirs(i) <> "" And InStr(LCase(strdirs(i)), "classes") = 0 And LCase(strdirs(i)) <> ".default" Then

                    rsid = strdirs(i)
                    'Translate the sid and assign the results to result.
                    result = ""
                    ' A SID that cannot be translated is left out rather than ending the scan.
                    Try
                        result = MBC.Security.SidTranslator.GetName(rsid)
                    Catch ex As Exception

                    End Try

                    If result <> "" Then
                        resarray(i) = result
                    End If

                End If
            Next

        Catch ex As Exception

        Finally
            If r IsNot Nothing Then r.Close()
        End Try

        ' After a connection or read error, the array is returned as far as it was filled.
        Return resarray

    End Function

End Class
