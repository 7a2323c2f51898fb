Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' window work on one thread, as the program runs all its forms on one thread,
''' and answers the forms that the program opens and waits for.
''' </summary>
Module Ui
    Private ReadOnly Queue As New BlockingCollection(Of Action)
    Private Worker As Thread

    ''' <summary>
    ''' Runs Work on the window thread and waits for it; its failure is the test's.
    ''' </summary>
    Sub Run(ByVal Work As Action)
        SyncLock Queue
            If Worker Is Nothing Then
                Worker = New Thread(Sub()
                                        For Each Item As Action In Queue.GetConsumingEnumerable()
                                            Item()
                                        Next
                                    End Sub)
                Worker.IsBackground = True
                Worker.SetApartmentState(ApartmentState.STA)
                Worker.Start()
            End If
        End SyncLock
        Dim Failure As Exception = Nothing
        Dim Done As New ManualResetEventSlim
        Queue.Add(Sub()
                      Try
                          Work()
                      Catch ex As Exception
                          Failure = ex
                      End Try
                      Done.Set()
                  End Sub)
        Done.Wait()
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' Shows the main window as Sub Main does, with the given rows (ID, text, ID, text, ...), no
    ''' selection and the beginner mode.
    ''' </summary>
    Function Main(ByVal ParamArray Rows() As String) As frmMain
        MainForm.Show()
        GXTReader.Close(MainForm.lvList)
        For i As Integer = 0 To Rows.Length - 1 Step 2
            MainForm.lvList.Items.Add(New ListViewItem(New String() {Rows(i), Rows(i + 1)}))
        Next
        MainForm.mnuMBeginner.PerformClick()
        Return MainForm
    End Function

    ''' <summary>
    ''' Runs Work and answers the forms that open meanwhile, in turn, with the replies: a
    ''' DialogResult closes a modal box with it, a String is typed into a file dialog as its file
    ''' name, an Action(Of Form) works any form. A form beyond the replies is closed.
    ''' Returns the texts of the message boxes.
    ''' </summary>
    Function Answer(ByVal Work As Action, ByVal ParamArray Replies() As Object) As List(Of String)
        Dim Texts As New List(Of String)
        Dim Seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim Used As Integer = 0
        Dim Tick As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler Tick.Tick,
            Sub()
                For Each Box As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    Dim Reply As Object = If(Used < Replies.Length, Replies(Used), New Action(Of Form)(AddressOf Box.Close))
                    If Not Box.Visible OrElse Seen.Contains(Box) OrElse Not (Box.Modal OrElse TypeOf Reply Is Action(Of Form)) Then Continue For
                    Seen.Add(Box)
                    Used += 1
                    Dim Text As FieldInfo = Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If Text IsNot Nothing Then Texts.Add(CStr(Text.GetValue(Box)))
                    If TypeOf Reply Is DialogResult Then
                        Box.DialogResult = CType(Reply, DialogResult)
                    ElseIf TypeOf Reply Is String Then
                        Box.Controls.OfType(Of ComboBox)().First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = CStr(Reply)
                        CType(Box.AcceptButton, Button).PerformClick()
                    Else
                        CType(Reply, Action(Of Form))(Box)
                    End If
                    Exit For
                Next
            End Sub
        Tick.Start()
        Try
            Work()
        Finally
            Tick.Dispose()
        End Try
        Assert.Equal(Replies.Length, Used)
        Return Texts
    End Function

    ''' <summary>
    ''' Calls a protected member, as a control does when the user acts on it.
    ''' </summary>
    Sub Raise(ByVal Target As Object, ByVal Name As String, ByVal e As EventArgs)
        Target.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).Invoke(Target, New Object() {e})
    End Sub
End Module
