Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle.Professional.My

''' <summary>Drives the program's screens as a user does: modal windows answered, cells typed into, handlers run, screens closed.</summary>
Public Module ScreenHelpers


    ''' <summary>
    ''' Runs Body while answering each modal window that opens: OnModal may handle it (returning
    ''' True); otherwise a message box is answered with its first button (OK/Yes) and any other
    ''' window is closed. The titles seen are returned.
    ''' </summary>
    Public Function With_Modals(Body As System.Action, Optional OnModal As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim Seen As New List(Of String)
        Dim Busy As New HashSet(Of Form)
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso Not Busy.Contains(x)).ToList
                                   Busy.Add(F)
                                   Seen.Add(F.Text)
                                   Dim G As Form = F
                                   G.BeginInvoke(Sub()
                                                     If OnModal IsNot Nothing AndAlso OnModal(G) Then Return
                                                     Dim B = G.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text = "OK" OrElse x.Text = "Yes")
                                                     If G.GetType.Name = "MessageBoxForm" AndAlso B IsNot Nothing Then B.PerformClick() Else G.Close()
                                                 End Sub)
                               Next
                           End Sub
        T.Start()
        Try
            Body()
        Finally
            T.Stop()
            T.Dispose()
        End Try
        Return Seen
    End Function

    ''' <summary>Types Text into a grid cell, as a user edits it.</summary>
    Public Sub Type_In(fp As FpSpread, Row As Integer, Column As Integer, Text As String)
        fp.ActiveSheet.SetActiveCell(Row, Column)
        fp.EditMode = True
        fp.Controls.OfType(Of TextBox).Single.Text = Text
        fp.EditMode = False
    End Sub

    ''' <summary>Types into a group's column of the row tagged Tag on an inputs screen's location sheet.</summary>
    Public Sub Type_In(fp As FpSpread, Location As String, Group As String, Tag As String, Text As String)
        Dim S As SheetView = fp.Sheets.Cast(Of SheetView).First(Function(x) x.SheetName = Location)
        fp.ActiveSheet = S
        Type_In(fp, Enumerable.Range(0, S.RowCount).First(Function(i) CStr(S.Rows(i).Tag) = Tag),
                Enumerable.Range(0, S.ColumnCount).First(Function(j) S.ColumnHeader.Columns(j).Label = Group), Text)
    End Sub

    ''' <summary>Calls a screen's own (private) handler or routine by name.</summary>
    Public Function Run(Target As Object, Name As String, ParamArray Args() As Object) As Object
        Dim M = Target.GetType.GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).
            First(Function(x) x.Name = Name AndAlso x.GetParameters.Length = Args.Length)
        Return M.Invoke(Target, Args)
    End Function

    Public Function Field(Target As Object, Name As String) As Object
        Return Target.GetType.GetField(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Target)
    End Function

    ''' <summary>Each page of a laid-out print document as its drawing steps, each step as the values it draws with.</summary>
    Public Function Drawing_Steps(Doc As Object) As List(Of List(Of List(Of Object)))
        Dim Pages As New List(Of List(Of List(Of Object)))
        For Each Pg In CType(Field(Doc, "Pages"), IEnumerable)
            Pages.Add(CType(Field(Pg, "Ops"), IEnumerable).Cast(Of [Delegate]).Select(Function(Op) Op.Target.GetType.GetFields().Select(Function(f) f.GetValue(Op.Target)).ToList()).ToList())
        Next
        Return Pages
    End Function

    ''' <summary>The texts of a print table's cells, row by row.</summary>
    Public Function Cell_Texts(T As C1.C1Preview.RenderTable) As List(Of String)
        Return Enumerable.Range(0, T.Rows.Count).SelectMany(Function(r) Enumerable.Range(0, T.Cols.Count).Select(Function(k) T.Cells(r, k).Text)).ToList()
    End Function

    ''' <summary>The cell a grid's ComboCloseUp event reports.</summary>
    Public Function Cell_Event(Row As Integer, Column As Integer) As EditorNotifyEventArgs
        Return CType(Activator.CreateInstance(GetType(EditorNotifyEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {Row, Column}, Nothing), EditorNotifyEventArgs)
    End Function



    ''' <summary>
    ''' Closes a screen. The main window stays hidden here (its Load runs the licence check), so its
    ''' child screens never get a window of their own; such a screen is closed by raising the closing
    ''' events a shown window raises, which is where each screen lets go of its global reference.
    ''' </summary>
    Public Sub Close_Screen(F As Form)
        If F Is Nothing OrElse F.IsDisposed Then Return
        If F.IsHandleCreated Then
            F.Close()
        Else
            Run(F, "OnFormClosing", New FormClosingEventArgs(CloseReason.UserClosing, False))
            Run(F, "OnFormClosed", New FormClosedEventArgs(CloseReason.UserClosing))
            F.Dispose()
        End If
    End Sub

    Public Sub New_Farm(Name As String)
        ProgramStart.Start()
        For Each F In MainForm.MdiChildren
            Close_Screen(F)
        Next
        MySettings.Default.Metric = True
        Assert.Equal("OK", Action__Create_Farm(Name))
    End Sub

    Public Sub Near(Expected As Double, Actual As Double, Optional Tolerance As Double = 0.001)
        Assert.InRange(Actual, Expected * (1 - Tolerance) - 0.000001, Expected * (1 + Tolerance) + 0.000001)
    End Sub

End Module
