Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class IP_Mask

    Public Test As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub UserControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Function IPAddress() As String
        Dim s, ss As String

        ' Empty boxes give empty octets, e.g. "10..0." is returned without validation.
        ss = Me.txtIP1.Text & "." & Me.txtIP2.Text & "." & Me.txtIP3.Text & "." & Me.txtIP4.Text

        s = ss

        Return s

    End Function

    Private Sub txtIP1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP1.KeyPress
        ' Digits pass through, "." jumps to the next box and is swallowed, backspace passes,
        ' anything else is dropped.
        If IsNumeric(e.KeyChar) = False Then
            Select Case e.KeyChar
                Case "."
                    ' Set focus to next textbox.
                    Me.txtIP2.Select()
                    e.Handled = True
                Case ChrW(Keys.Back) ' Backspace
                Case Else
                    ' Do not let other characters through.
                    e.Handled = True
            End Select
        End If
        ' Check for end of textbox.
        If Len(txtIP1.Text) = 2 Then
            If Asc(e.KeyChar) <> Keys.Back Then
                Me.txtIP2.Select()
            End If
        End If
    End Sub

    Private Sub txtIP2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP2.KeyPress
        If IsNumeric(e.KeyChar) = False Then
            Select Case e.KeyChar
                Case "."
                    ' Set focus to next textbox.
                    Me.txtIP3.Select()
                    e.Handled = True
                Case ChrW(Keys.Back) ' Backspace
                Case Else
                    ' Do not let other characters through.
                    e.Handled = True
            End Select
        End If
        ' Check for end of textbox.
        If Len(txtIP2.Text) = 2 Then
            If Asc(e.KeyChar) <> Keys.Back Then
                Me.txtIP3.Select()
            End If
        End If
    End Sub

    Private Sub txtIP3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP3.KeyPress
        If IsNumeric(e.KeyChar) = False Then
            Select Case e.KeyChar
                Case "."
                    ' Set focus to next textbox.
                    Me.txtIP4.Select()
                    e.Handled = True
                Case ChrW(Keys.Back) ' Backspace
                Case Else
                    ' Do not let other characters through.
                    e.Handled = True
            End Select
        End If
        ' Check for end of textbox.
        If Len(txtIP3.Text) = 2 Then
            If Asc(e.KeyChar) <> Keys.Back Then
                Me.txtIP4.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The last box has no next box, so a dot is rejected like any other non-digit.
    ''' </summary>
    Private Sub txtIP4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP4.KeyPress
        If IsNumeric(e.KeyChar) = False Then
            Select Case e.KeyChar
                Case ChrW(Keys.Back) ' Backspace
                Case Else
                    ' Do not let other characters through.
                    e.Handled = True
            End Select
        End If
    End Sub
    Public Function IP1() As String
        Return Me.txtIP1.Text
    End Function
    Public Function IP2() As String
        Return Me.txtIP2.Text

    End Function
    Public Function IP3() As String
        Return Me.txtIP3.Text

    End Function

    Public Function IP4() As String
        Return Me.txtIP4.Text


    End Function

    Private Sub _TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIP1.TextChanged, txtIP2.TextChanged, txtIP3.TextChanged, txtIP4.TextChanged
        ' Val reads leading digits and gives 0 for empty text, so only values over 255 are
        ' clamped, e.g. "300" becomes "255"; the rewrite does not loop because "255" passes.
        If Val(sender.text) > 255 Then
            sender.text = "255"
        End If
    End Sub


    Public Sub SetIP(ByVal Address As String)
        Dim s() As String

        s = Split(Address, ".")

        ' Exactly four dot-separated parts are required, otherwise all boxes keep their old text.
        ' Parts are assigned unchecked; MaxLength and the KeyPress filter apply only to typing,
        ' though the TextChanged clamp still runs.
        If UBound(s) <> 3 Then
            Exit Sub
        Else
            Me.txtIP1.Text = s(0)
            Me.txtIP2.Text = s(1)
            Me.txtIP3.Text = s(2)
            Me.txtIP4.Text = s(3)

        End If

    End Sub


End Class
