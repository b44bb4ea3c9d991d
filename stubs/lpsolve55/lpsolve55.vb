' Stands in for the lp_solve 5.5 .NET wrapper class lpsolve55: DllImport declarations of Debian's
' liblpsolve55.so (package lp-solve; lpsolve55.dll.config maps the name "lpsolve55" to it for Mono)
' for the calls the optimizers make. The callers keep a model as an Integer, so make_lp hands out a
' number for each native lprec pointer and the calls look the pointer up again.
Imports System.Runtime.InteropServices

Public Class lpsolve55

    Private Const LIB_NAME As String = "lpsolve55"

    ''' <summary>
    ''' Unlike lp_solve's own constraint types, EQ (3) and FR (0) are not named here;
    ''' add_constraintex still hands any value to the library as an Integer.
    ''' </summary>
    Public Enum lpsolve_constr_types
        LE = 1
        GE = 2
    End Enum

    ''' <summary>
    ''' lp_solve's solve has more result codes than are named here, such as NOMEMORY (-2), USERABORT
    ''' (6) and TIMEOUT (7); the CType in solve passes these on as unnamed enum values.
    ''' </summary>
    Public Enum lpsolve_return
        OPTIMAL = 0
        SUBOPTIMAL = 1
        INFEASIBLE = 2
        UNBOUNDED = 3
        DEGENERATE = 4
        NUMFAILURE = 5
    End Enum

    Private Shared ReadOnly Models As New Dictionary(Of Integer, IntPtr)
    Private Shared LastModel As Integer

    ''' <summary>True when the native library loads (Path is not used: Mono finds it through the dllmap).</summary>
    Public Shared Function Init(ByVal Path As String) As Boolean
        Try
            Dim Major, Minor, Release, Build As Integer
            lp_solve_version(Major, Minor, Release, Build)
            Return Major = 5
        Catch ex As DllNotFoundException
            Return False
        Catch ex As EntryPointNotFoundException
            Return False
        End Try
    End Function

    ''' <summary>A new model with Rows rows and Columns columns; 0 when it can't be made.</summary>
    Public Shared Function make_lp(ByVal Rows As Integer, ByVal Columns As Integer) As Integer
        Dim Native As IntPtr = native_make_lp(Rows, Columns)
        If Native = IntPtr.Zero Then Return 0
        SyncLock Models
            LastModel += 1
            Models(LastModel) = Native
            Return LastModel
        End SyncLock
    End Function

    Public Shared Sub delete_lp(ByVal lp As Integer)
        Dim Native As IntPtr = Model(lp)
        SyncLock Models
            Models.Remove(lp)
        End SyncLock
        native_delete_lp(Native)
    End Sub

    Public Shared Function set_col_name(ByVal lp As Integer, ByVal column As Integer, ByVal name As String) As Boolean
        Return native_set_col_name(Model(lp), column, name)
    End Function

    Public Shared Function set_add_rowmode(ByVal lp As Integer, ByVal turnon As Boolean) As Boolean
        Return native_set_add_rowmode(Model(lp), turnon)
    End Function

    Public Shared Function set_lowbo(ByVal lp As Integer, ByVal column As Integer, ByVal value As Double) As Boolean
        Return native_set_lowbo(Model(lp), column, value)
    End Function

    Public Shared Function set_upbo(ByVal lp As Integer, ByVal column As Integer, ByVal value As Double) As Boolean
        Return native_set_upbo(Model(lp), column, value)
    End Function

    ''' <summary>Adds a row from count entries: row(k) is the coefficient of column colno(k) (1-based).</summary>
    Public Shared Function add_constraintex(ByVal lp As Integer, ByVal count As Integer, ByVal row() As Double, ByVal colno() As Integer,
                                            ByVal constr_type As lpsolve_constr_types, ByVal rh As Double) As Boolean
        Return native_add_constraintex(Model(lp), count, row, colno, constr_type, rh)
    End Function

    ''' <summary>Sets the objective from count entries: row(k) is the cost of column colno(k) (1-based).</summary>
    Public Shared Function set_obj_fnex(ByVal lp As Integer, ByVal count As Integer, ByVal row() As Double, ByVal colno() As Integer) As Boolean
        Return native_set_obj_fnex(Model(lp), count, row, colno)
    End Function

    Public Shared Sub set_minim(ByVal lp As Integer)
        native_set_minim(Model(lp))
    End Sub

    ''' <summary>The file that print_lp, print_duals and print_tableau write to.</summary>
    Public Shared Function set_outputfile(ByVal lp As Integer, ByVal filename As String) As Boolean
        Return native_set_outputfile(Model(lp), filename)
    End Function

    Public Shared Function solve(ByVal lp As Integer) As lpsolve_return
        Return CType(native_solve(Model(lp)), lpsolve_return)
    End Function

    Public Shared Sub print_lp(ByVal lp As Integer)
        native_print_lp(Model(lp))
    End Sub

    Public Shared Sub print_duals(ByVal lp As Integer)
        native_print_duals(Model(lp))
    End Sub

    Public Shared Sub print_tableau(ByVal lp As Integer)
        native_print_tableau(Model(lp))
    End Sub

    ''' <summary>Fills var(0 .. columns - 1) with the solution.</summary>
    Public Shared Function get_variables(ByVal lp As Integer, ByVal var() As Double) As Boolean
        Return native_get_variables(Model(lp), var)
    End Function

    ''' <summary>Fills the four arrays, one value per column (0-based).</summary>
    Public Shared Function get_sensitivity_objex(ByVal lp As Integer, ByVal objfrom() As Double, ByVal objtill() As Double,
                                                 ByVal objfromvalue() As Double, ByVal objtillvalue() As Double) As Boolean
        Return native_get_sensitivity_objex(Model(lp), objfrom, objtill, objfromvalue, objtillvalue)
    End Function

    ''' <summary>Fills the three arrays with one value per row, then one per column (0-based).</summary>
    Public Shared Function get_sensitivity_rhs(ByVal lp As Integer, ByVal duals() As Double, ByVal dualsfrom() As Double,
                                               ByVal dualstill() As Double) As Boolean
        Return native_get_sensitivity_rhs(Model(lp), duals, dualsfrom, dualstill)
    End Function

    Private Shared Function Model(ByVal lp As Integer) As IntPtr
        SyncLock Models
            Dim Native As IntPtr
            ' A number that make_lp never handed out, or one already given to delete_lp, throws
            ' ArgumentException here before any native call is made, whereas the real wrapper
            ' hands the model straight to the library.
            If Not Models.TryGetValue(lp, Native) Then Throw New ArgumentException("No lp_solve model " & lp & ".", "lp")
            Return Native
        End SyncLock
    End Function

    <DllImport(LIB_NAME, EntryPoint:="lp_solve_version")>
    Private Shared Sub lp_solve_version(ByRef majorversion As Integer, ByRef minorversion As Integer, ByRef release As Integer, ByRef build As Integer)
    End Sub
    <DllImport(LIB_NAME, EntryPoint:="make_lp")>
    Private Shared Function native_make_lp(ByVal rows As Integer, ByVal columns As Integer) As IntPtr
    End Function
    <DllImport(LIB_NAME, EntryPoint:="delete_lp")>
    Private Shared Sub native_delete_lp(ByVal lp As IntPtr)
    End Sub
    <DllImport(LIB_NAME, EntryPoint:="set_col_name", CharSet:=CharSet.Ansi)>
    Private Shared Function native_set_col_name(ByVal lp As IntPtr, ByVal colnr As Integer, ByVal new_name As String) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="set_add_rowmode")>
    Private Shared Function native_set_add_rowmode(ByVal lp As IntPtr, <MarshalAs(UnmanagedType.U1)> ByVal turnon As Boolean) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="set_lowbo")>
    Private Shared Function native_set_lowbo(ByVal lp As IntPtr, ByVal colnr As Integer, ByVal value As Double) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="set_upbo")>
    Private Shared Function native_set_upbo(ByVal lp As IntPtr, ByVal colnr As Integer, ByVal value As Double) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="add_constraintex")>
    Private Shared Function native_add_constraintex(ByVal lp As IntPtr, ByVal count As Integer, ByVal row() As Double, ByVal colno() As Integer,
                                                    ByVal constr_type As Integer, ByVal rh As Double) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="set_obj_fnex")>
    Private Shared Function native_set_obj_fnex(ByVal lp As IntPtr, ByVal count As Integer, ByVal row() As Double, ByVal colno() As Integer) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="set_minim")>
    Private Shared Sub native_set_minim(ByVal lp As IntPtr)
    End Sub
    <DllImport(LIB_NAME, EntryPoint:="set_outputfile", CharSet:=CharSet.Ansi)>
    Private Shared Function native_set_outputfile(ByVal lp As IntPtr, ByVal filename As String) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="solve")>
    Private Shared Function native_solve(ByVal lp As IntPtr) As Integer
    End Function
    <DllImport(LIB_NAME, EntryPoint:="print_lp")>
    Private Shared Sub native_print_lp(ByVal lp As IntPtr)
    End Sub
    <DllImport(LIB_NAME, EntryPoint:="print_duals")>
    Private Shared Sub native_print_duals(ByVal lp As IntPtr)
    End Sub
    <DllImport(LIB_NAME, EntryPoint:="print_tableau")>
    Private Shared Sub native_print_tableau(ByVal lp As IntPtr)
    End Sub
    <DllImport(LIB_NAME, EntryPoint:="get_variables")>
    Private Shared Function native_get_variables(ByVal lp As IntPtr, <[In], Out> ByVal var() As Double) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="get_sensitivity_objex")>
    Private Shared Function native_get_sensitivity_objex(ByVal lp As IntPtr, <[In], Out> ByVal objfrom() As Double, <[In], Out> ByVal objtill() As Double,
                                                         <[In], Out> ByVal objfromvalue() As Double, <[In], Out> ByVal objtillvalue() As Double) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function
    <DllImport(LIB_NAME, EntryPoint:="get_sensitivity_rhs")>
    Private Shared Function native_get_sensitivity_rhs(ByVal lp As IntPtr, <[In], Out> ByVal duals() As Double, <[In], Out> ByVal dualsfrom() As Double,
                                                       <[In], Out> ByVal dualstill() As Double) As <MarshalAs(UnmanagedType.U1)> Boolean
    End Function

End Class
