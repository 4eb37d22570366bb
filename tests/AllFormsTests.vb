Imports System.Reflection
Imports System.Threading
Imports EldaRix
Imports Xunit

''' <summary>
''' Every form of the program can be created, shown and closed.
''' </summary>
Public Class AllFormsTests
    ''' <summary>Plain values for a constructor's parameters: empty texts, False, zero, empty lists; a list of
    ''' computer names holds this machine.</summary>
    Private Shared Function PlainArguments(ByVal c As ConstructorInfo) As Object()
        Return c.GetParameters().Select(Function(p)
                                            If p.ParameterType Is GetType(String) Then Return CObj("")
                                            If p.ParameterType Is GetType(ArrayList) Then Return New ArrayList From {"127.0.0.1"}
                                            Return Activator.CreateInstance(p.ParameterType)
                                        End Function).ToArray()
    End Function

    ''' <summary>Every Form subclass of the program (the main form is the harness's): created with the constructor
    ''' of fewest parameters, shown, left to load, and closed, with no exception on the way.</summary>
    <Fact>
    Public Sub EveryForm_CreatedShownAndClosed_RaisesNoException()
        Dim failures As New List(Of String)
        Dim types = GetType(frmMain).Assembly.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t IsNot GetType(frmMain)).OrderBy(Function(t) t.Name).ToList()
        Dim current As String = ""
        Dim onThread As ThreadExceptionEventHandler = Sub(s, e) failures.Add(current & ": " & e.Exception.ToString())
        ' Modal forms a form opens while loading are closed; message boxes are answered by the harness.
        FormHandler = Function(f)
                          f.Close()
                          Return True
                      End Function
        Ui(Sub() AddHandler Application.ThreadException, onThread)
        Try
            For Each t As Type In types
                Dim form As Form = Nothing
                current = t.Name
                Try
                    Ui(Sub()
                           Dim c As ConstructorInfo = t.GetConstructors().OrderBy(Function(x) x.GetParameters().Length).First()
                           form = CType(c.Invoke(PlainArguments(c)), Form)
                           form.Show()
                           If Not form.Visible Then failures.Add(t.Name & ": not shown")
                       End Sub)
                    Pump(300)
                    Ui(Sub() form.Close())
                    Pump(100)
                    Ui(Sub() If Not form.IsDisposed Then form.Dispose())
                Catch ex As Exception
                    failures.Add(t.Name & ": " & ex.ToString())
                    Try
                        Ui(Sub() If form IsNot Nothing AndAlso Not form.IsDisposed Then form.Dispose())
                    Catch
                    End Try
                End Try
            Next
        Finally
            Ui(Sub() RemoveHandler Application.ThreadException, onThread)
            FormHandler = Nothing
        End Try
        Assert.True(types.Count > 70, types.Count & " forms")
        Assert.True(Ui(Function() MainForm.Visible))
        Assert.True(failures.Count = 0, String.Join(vbLf & vbLf, failures))
    End Sub
End Class
