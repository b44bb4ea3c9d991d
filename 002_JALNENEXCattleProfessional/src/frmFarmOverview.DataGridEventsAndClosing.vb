' Runs the farm overview's data grid (fpData): it fills a read-only column for a composite feed,
' answers grid button clicks by opening the recipe screen or by showing and hiding groups of rows,
' checks each cell edit, and saves or undoes pending feed edits through two buttons. Almost every
' handler branches on the shared curValues string ("Location", "Cattle", "Feed", "Composite").
' Edits depend on call order: EditModeOn stores the cell's old value in holdVal, and EditModeOff
' uses it to restore the cell when a check fails. Row-visibility choices and the window's
' position, size and splitter distance are written to My.Settings and saved.
Option Explicit On
Imports JALNENEX.Cattle

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    Friend WithEvents splFarm As System.Windows.Forms.SplitContainer

    ''' <summary>
    ''' Key passed to Get_Feed_ID_Factors when a renamed feed is saved in btnButton1_Click; that
    ''' call splits it into the ID parts used for the rename.
    ''' </summary>
    Dim FeedID As String
    ''' <summary>
    ''' When True, EditModeOff skips the feed-value check and the Format_Feed_Values refresh
    ''' entirely.
    ''' </summary>
    Dim noEditing As Boolean    'Remember we locked all the cells so no editting could occur

    ''' <summary>
    ''' Opened modally from the CHO_B3_kd row. It is declared WithEvents so its CHO_B3_kd_Inputs_Set
    ''' event reaches the handler below while ShowDialog is blocking. The field is set back to
    ''' Nothing once the dialog closes.
    ''' </summary>
    Private WithEvents CHO_B3_kd_Inputs As frmCHO_B3_kd_Calculator_2

    ''' <summary>
    ''' Grid row that holds the calculator button. It is the first case tested in
    ''' fpData_ButtonClicked, so it wins over any section button that shares its row index.
    ''' </summary>
    Dim CHOB3_kd_Row As Integer

    ''' <summary>
    ''' Row indices of the section toggle buttons. Each one is paired in fpData_ButtonClicked with a
    ''' matching _Start/_End row range and a My.Settings Show_ flag.
    ''' </summary>
    Dim LB_Button As Integer
    Dim GI_Button As Integer
    Dim CE_Button As Integer
    Dim MV_Button As Integer
    Dim ADD_Button As Integer
    Dim OPTDEF_Button As Integer
    Dim DEFAMT_Button As Integer
    Dim AA_Button As Integer
    Dim FA_Button As Integer
    Dim RATES_Button As Integer
    Dim MVBA_Button As Integer
    Dim ID_Button As Integer
    Dim FMI_Button As Integer
    Dim TAB_Button As Integer
    Dim MYCO_Button As Integer
    Dim OTHER_Button As Integer

    ''' <summary>
    ''' Fills column 1 of the first sheet with one composite's fields, one per row from row 0, and
    ''' locks every cell. The row order is fixed: name, source, source ID, mill ID, price, last
    ''' editor, last update, price update, source label, DM, CP, NDF, Ash, EE. EE comes last even
    ''' though it is read before NDF.
    ''' </summary>
    Public Sub SetUpCompositeValuesColumn_PwdProtected(ByVal Comp As JALNENEX.Cattle_Class_Library.clsComposite)

        Dim i As Integer
        Dim j As Integer = 1
        i = 0
        Dim celltype As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype2 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim celltype1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType

        Dim celltype1a As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim celltype1b As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim Choices(1) As String
        Choices(0) = RM.GetString("True") : Choices(1) = RM.GetString("False")
        celltype.Items = Choices
        celltype.MaxDrop = 2
        celltype1a.WordWrap = False
        Dim strName, Source, SourceID, Mill_ID As String, curWorkingPrice As Single, LastEditedBy As String,
                LastUpDate, Price_LastUpdateDate As Date, FeedSource As String, Purchased As Boolean,
                DM, CP, EE, NDF, Ash As String
        strName = Comp.Name
        Source = Comp.Source
        SourceID = Comp.SourceID
        Mill_ID = Comp.Mill_ID
        ' The working price is converted through DisplayPerTon before display, so the grid shows
        ' the per-ton figure and not the stored value.
        curWorkingPrice = mod_ConversionFunctions.DisplayPerTon(Comp.WorkingPrice)
        LastEditedBy = Comp.LastEditedBy
        LastUpDate = Comp.LastUpdateDate
        Price_LastUpdateDate = Comp.Price_LastUpdateDate
        ' For a composite the source cell always shows the localized "Mix" label; it is not taken
        ' from Comp.
        FeedSource = RM.GetString("Mix")
        Purchased = Comp.Purchased
        DM = Comp.DM
        CP = Comp.CP
        EE = Comp.EE
        NDF = Comp.NDF
        Ash = Comp.Ash


        Dim celltype1c As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim Buttontype As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType
        Dim DateCT As FarPoint.Win.Spread.CellType.DateTimeCellType = New FarPoint.Win.Spread.CellType.DateTimeCellType
        DateCT.DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.ShortDate
        ' Caps the date cell type at the moment this method runs, so no later date can be picked
        ' in these cells.
        DateCT.MaximumDate = Now

        Dim mySheet As FarPoint.Win.Spread.SheetView = fpData.Sheets(0)

        i = 0
        ' Each statement sets the cell type, value and lock, then moves i down one row. Inserting
        ' a field here shifts every row below it.
        mySheet.Cells(i, j).CellType = celltype1c : mySheet.Cells(i, j).Value = strName : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = celltype1c : mySheet.Cells(i, j).Value = Source : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = celltype1c : mySheet.Cells(i, j).Value = SourceID : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = celltype1c : mySheet.Cells(i, j).Value = Mill_ID : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = Decimal2Cell : mySheet.Cells(i, j).Value = curWorkingPrice : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = celltype1c : mySheet.Cells(i, j).Value = LastEditedBy : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = DateCT : mySheet.Cells(i, j).Value = LastUpDate : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = DateCT : mySheet.Cells(i, j).Value = Price_LastUpdateDate : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = celltype1c : mySheet.Cells(i, j).Value = FeedSource : mySheet.Cells(i, j).Locked = True : i = i + 1
        ' The nutrient values are strings converted with CSng, so "12.5" becomes 12.5. A blank or
        ' non-numeric string throws an InvalidCastException and stops filling the column.
        mySheet.Cells(i, j).CellType = Decimal2Cell : mySheet.Cells(i, j).Value = CSng(DM) : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = Decimal2Cell : mySheet.Cells(i, j).Value = CSng(CP) : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = Decimal2Cell : mySheet.Cells(i, j).Value = CSng(NDF) : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = Decimal2Cell : mySheet.Cells(i, j).Value = CSng(Ash) : mySheet.Cells(i, j).Locked = True : i = i + 1
        mySheet.Cells(i, j).CellType = Decimal2Cell : mySheet.Cells(i, j).Value = CSng(EE) : mySheet.Cells(i, j).Locked = True : i = i + 1
        ' Width is taken from the preferred width only after all values are set, so it fits the
        ' longest entry. The whole column is then locked.
        mySheet.Columns(j).Width = mySheet.Columns(j).GetPreferredWidth
        mySheet.Columns(j).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        mySheet.Columns(j).Locked = True

        mySheet = Nothing
    End Sub


    ''' <summary>
    ''' In Cattle mode, only a row tagged "Recipe" in a column with a non-blank header label opens
    ''' the recipe screen. The cattle name comes from row 0 of that column and the recipe ID from
    ''' the header label. In Feed or Composite mode, the clicked cell's value decides whether a
    ''' section's rows are shown, and that choice is stored in My.Settings.
    ''' </summary>
    Private Sub fpData_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpData.ButtonClicked
        Dim sval As String

        sval = curValues
        Select Case sval
            Case "Location"
            Case "Cattle"
                If CStr(fpData.ActiveSheet.Rows(e.Row).Tag) <> "Recipe" Then Exit Sub
                Dim Butt As FarPoint.Win.Spread.CellType.ButtonCellType = fpData.Sheets(0).Cells(e.Row, e.Column).CellType
                If Trim(fpData.ActiveSheet.Columns(e.Column).Label) = "" Then Exit Sub
                Dim Cattle As String, rec_id As String
                Cattle = fpData.ActiveSheet.Cells(0, e.Column).Value
                rec_id = fpData.ActiveSheet.ColumnHeader.Columns(e.Column).Label
                Show_Recipes_Screen("", Cattle, rec_id)
            Case "Feed"
            Case "Composite"
            Case Else
        End Select

        Dim fval As Boolean
        If sval = "Feed" Or sval = "Composite" Then
            ' The cell value is converted implicitly to Boolean. The same flag both sets the row
            ' visibility and is written to the matching setting.
            fval = fpData.Sheets(0).Cells(e.Row, e.Column).Value

            Dim r As Integer = e.Row
            Dim c As Integer = e.Column
            Select Case e.Row
                Case CHOB3_kd_Row
                    ' The dialog receives the current feed Fd. Its results are applied by
                    ' CHO_B3_kd_Inputs_CHO_B3_kd_Inputs_Set while ShowDialog is still blocking.
                    CHO_B3_kd_Inputs = New frmCHO_B3_kd_Calculator_2(Fd)
                    CHO_B3_kd_Inputs.ShowDialog()
                    CHO_B3_kd_Inputs = Nothing
                Case LB_Button
                    My.Settings.Show_LabInfo = fval
                    ' Every row from the section's start index to its end index, inclusive, gets
                    ' the same visibility.
                    For i = LB_Start To LB_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case GI_Button
                    My.Settings.Show_GeneralInfo = fval
                    For i = GI_Start To GI_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case CE_Button
                    My.Settings.Show_CommonEdits = fval
                    For i = CE_Start To CE_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case MV_Button
                    My.Settings.Show_MinVit = fval
                    For i = MV_Start To MV_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case ADD_Button
                    My.Settings.Show_Additives = fval
                    For i = ADD_Start To ADD_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case AA_Button
                    My.Settings.Show_AminoAcids = fval
                    For i = AA_Start To AA_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case FA_Button
                    My.Settings.Show_FattyAcids = fval
                    For i = FA_Start To FA_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case RATES_Button
                    My.Settings.Show_Rates = fval
                    For i = RATES_Start To RATES_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case MVBA_Button
                    My.Settings.Show_MinVit_BioAvailabilities = fval
                    For i = MVBA_Start To MVBA_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case ID_Button
                    My.Settings.Show_IntestinalDigestibilities = fval
                    For i = ID_Start To ID_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case TAB_Button
                    My.Settings.Show_TabularValues = fval
                    For i = TAB_Start To TAB_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case MYCO_Button
                    My.Settings.Show_Mycotoxins = fval
                    For i = MYCO_Start To MYCO_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case OTHER_Button
                    My.Settings.Show_Other = fval
                    For i = OTHER_Start To OTHER_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case FMI_Button
                    My.Settings.Show_Fat_Model_Inputs = fval
                    For i = FMI_Start To FMI_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case OPTDEF_Button
                    My.Settings.Show_OptDefaults = fval
                    For i = OPTDEF_Start To OPTDEF_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
                Case DEFAMT_Button
                    My.Settings.Show_DefaultJalnenex = fval
                    For i = DEFAMT_Start To DEFAMT_End
                        fpData.Sheets(0).Rows(i).Visible = fval
                    Next i
            End Select
            ' Settings are saved after every Feed or Composite click, including clicks on rows
            ' that match no case.
            My.Settings.Save()
        End If
    End Sub

    Private Sub fpData_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpData.EditModeOn
        ' Keeps the pre-edit value so EditModeOff can put it back when a check rejects the edit.
        holdVal = fpData.ActiveSheet.ActiveCell.Value
    End Sub

    ''' <summary>
    ''' The input checks return "OK", "CANCEL" or "EXIT", or the text of an error message. Any
    ''' result other than "OK" restores holdVal, and only message text is shown to the user.
    ''' Location and Cattle are finished inside the Select. Feed and Composite go on to the feed
    ''' check below, and every other mode leaves.
    ''' </summary>
    Private Sub fpData_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpData.EditModeOff
        Dim ErrorMsg As String
        Dim sval As String
        sval = curValues
        Select Case sval
            Case "Location"
                ErrorMsg = "OK"
                ErrorMsg = Location_Input_Check(fpData.ActiveSheet.ActiveCell)
                Select Case ErrorMsg
                    Case "OK"
                    Case "CANCEL"
                        fpData.ActiveSheet.ActiveCell.Value = holdVal
                    Case Else
                        fpData.ActiveSheet.ActiveCell.Value = holdVal
                        Call MsgBox(ErrorMsg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                End Select
                holdVal = Nothing
                Exit Sub
            Case "Cattle"
                ' When holdVal is Nothing, a Cattle edit is not checked at all.
                If Not IsNothing(holdVal) Then
                    Try
                        ' An unchanged value skips the check. If the comparison itself throws, for
                        ' example between values of different types, the exception is swallowed
                        ' and the check still runs.
                        If fpData.ActiveSheet.ActiveCell.Value = holdVal Then
                            holdVal = Nothing
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                    ErrorMsg = "OK"
                    If Not fpData.ActiveSheet.ActiveCell Is Nothing Then
                        ErrorMsg = Cattle_Input_Check(fpData.ActiveSheet.ActiveCell)
                    Else
                        ErrorMsg = "OK"
                    End If
                    Select Case ErrorMsg
                        Case "OK"
                        ' These branches exit without clearing holdVal; the next EditModeOn
                        ' overwrites it.
                        Case "EXIT", "CANCEL"
                            fpData.ActiveSheet.ActiveCell.Value = holdVal
                            Exit Sub
                        Case Else
                            fpData.ActiveSheet.ActiveCell.Value = holdVal
                            Call MsgBox(ErrorMsg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                            Exit Sub
                    End Select

                    holdVal = Nothing
                End If
                Exit Sub
            Case "Feed"
            Case "Composite"
            Case Else
                Exit Sub
        End Select

        Dim curRow, curCol As Integer
        curRow = fpData.ActiveSheet.ActiveCell.Row.Index
        curCol = fpData.ActiveSheet.ActiveCell.Column.Index

        If Not noEditing Then
            'Save Feed Color
            'this save color means that we allow you to change a value on the screen, exitted the cell and campare it to what is in the mem or DB, if they don't match it writes to the mem and then saves that DB
            Dim Err_Msg As String = "OK"
            ' Feed values are checked only on the "Tree" screen. On any other screen holdVal is
            ' cleared and nothing else happens.
            If curScreen = "Tree" Then
                Err_Msg = Feed_Values_Input_Check(fpData.ActiveSheet.ActiveCell)

                Select Case Err_Msg
                    Case "OK"
                        ' Only a valid Feed edit enables Save and Undo. A valid Composite edit
                        ' leaves both buttons as they are.
                        If curValues = "Feed" Then
                            btnButton1.Enabled = True
                            btnButton2.Enabled = True
                        End If
                    Case "EXIT", "CANCEL"
                        fpData.ActiveSheet.ActiveCell.Value = holdVal
                    Case Else
                        fpData.ActiveSheet.ActiveCell.Value = holdVal
                        Call MsgBox(Err_Msg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                End Select
            Else
                holdVal = Nothing
                Exit Sub
            End If
            holdVal = Nothing
            ' Reformats after every result, including when the old value was restored.
            Format_Feed_Values()
        End If
    End Sub
    ''' <summary>
    ''' Commits pending edits to the current feed. It renames the feed when the name changed, stamps
    ''' the edit and price dates, replaces the feed in the farm data, tells every open frmRecipes
    ''' window, and then disables Save and Undo.
    ''' </summary>
    Private Sub btnButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnButton1.Click
        Dim Fd_ID As String, Feed_Comp_ID As String, Feed_Type As String, Source_Feed_ID As String
        Select Case curValues
            Case "Feed"
                If Feed_Renamed Then  'Currently this only happens if the DB value is changed
                    'Code taken from where the Feed Rename stuff occurs in frmMain
                    Get_Feed_ID_Factors(FeedID, Fd_ID, Feed_Comp_ID, Feed_Type, Source_Feed_ID)
                    ' Names are compared after trimming, so " Hay" against "Hay" does not trigger
                    ' a rename.
                    If Not Trim(Fd_ID) = Trim(newName) Then
                        Call Action__Rename_Feed("Farm", Fd_ID, Feed_Comp_ID, Feed_Type, Source_Feed_ID, newName, Feed_Comp_ID, Feed_Type, Source_Feed_ID,
                                                         Action_Caller.Edit_Feed_Screen, True, True)
                        Fd.Name = newName
                    End If
                End If
                If Feed_Edited Then 'If any feed property is changed this is set to true causing the LastEditedDate to be updated
                    ' Now.Date drops the time, so the stored update date is midnight of the
                    ' current day.
                    Fd.LastUpdateDate = Now.Date
                End If
                If Feed_Price_Changed Then 'If the feed price is changed this happens
                    Fd.Price_LastUpdateDate = Now.Date
                End If
                If Not IsNothing(Fd) Then Action__Replace_Singleton_Feed("Farm", Fd)
                ' Each open frmRecipes receives Feed_Edited with this feed's ID.
                For Each frm As Form In Application.OpenForms
                    If TypeOf frm Is frmRecipes Then CType(frm, frmRecipes).Feed_Edited(Fd.ID)
                Next
                btnButton1.Enabled = False
                btnButton2.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Throws away unsaved feed edits by loading the feed again from the farm data through
    ''' selFeedID. It then redraws the column in the same order used after the calculator: values,
    ''' row visibility, column extent.
    ''' </summary>
    Private Sub btnButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnButton2.Click
        Select Case curValues 'Undo whatever revision to the feed or value that hasn't been saved
            Case "Feed"
                Fd = FarmDB_Get_Singleton_Feed(Farm(selFeedID), Nothing)
                SetUpFeedValuesColumn(Fd)
                ShowHideRows()
                ExtendColumn(fpData, 1, 0, False)
                btnButton1.Enabled = False
                btnButton2.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Writes the calculator's results into Fd, starting with the uNDF_For_CHO_C flag. When the
    ''' flag is False, dNDF_x and the in-vitro hours are stored. When it is True, three dNDF time
    ''' points are stored: 30, 120 and 240 h if Fd.Forage &gt; 0, otherwise 12, 72 and 120 h. Every
    ''' edit passes the fixed date #1/1/1900#.
    ''' </summary>
    Private Sub CHO_B3_kd_Inputs_CHO_B3_kd_Inputs_Set(sender As Object, e As EventArgs) Handles CHO_B3_kd_Inputs.CHO_B3_kd_Inputs_Set
        Dim uNDF_CHO_ind As Boolean = CHO_B3_kd_Inputs.uNDF_For_CHO_C
        Dim cbkd As Single = CHO_B3_kd_Inputs.CHO_B3_kd
        Fd.Edit_Feed_Value("uNDF_For_CHO_C", uNDF_CHO_ind, "", #1/1/1900#)
        If uNDF_CHO_ind = False Then
            Dim ndfX As Single = CHO_B3_kd_Inputs.dNDF_x, vitroHours As Integer = CHO_B3_kd_Inputs.dNDF_In_Vitro_Hours
            Fd.Edit_Feed_Value("dNDF_x", ndfX, "", #1/1/1900#)
            Fd.Edit_Feed_Value("dNDF_In_Vitro_Hours", vitroHours, "", #1/1/1900#)
        Else
            If Fd.Forage > 0 Then
                Dim h1 As Single = CHO_B3_kd_Inputs.dNDF_30HR, h2 As Single = CHO_B3_kd_Inputs.dNDF_120HR, h3 As Single = CHO_B3_kd_Inputs.dNDF_240HR
                Fd.Edit_Feed_Value("dNDF_30HR", h1, "", #1/1/1900#)
                Fd.Edit_Feed_Value("dNDF_120HR", h2, "", #1/1/1900#)
                Fd.Edit_Feed_Value("dNDF_240HR", h3, "", #1/1/1900#)
            Else
                Dim h1 As Single = CHO_B3_kd_Inputs.dNDF_12HR, h2 As Single = CHO_B3_kd_Inputs.dNDF_72HR, h3 As Single = CHO_B3_kd_Inputs.dNDF_120HR
                Fd.Edit_Feed_Value("dNDF_12HR", h1, "", #1/1/1900#)
                Fd.Edit_Feed_Value("dNDF_72HR", h2, "", #1/1/1900#)
                Fd.Edit_Feed_Value("dNDF_120HR", h3, "", #1/1/1900#)
            End If
        End If
        ' The grid is rebuilt only when the returned kd is zero or more. With a negative kd the
        ' dNDF edits above are kept in Fd, but the grid is not redrawn.
        If cbkd >= 0 Then
            Fd.Edit_Feed_Value("CHO_B3_kd", cbkd, "", #1/1/1900#)
            ' When uNDF comes from CHO C, uNDF is copied from Fd.CHO_C after the kd has been
            ' written.
            If Fd.uNDF_For_CHO_C Then Fd.Edit_Feed_Value("uNDF", Fd.CHO_C, "", #1/1/1900#)
            Call SetUpFeedValuesColumn(Fd)
            Call ShowHideRows()
            Call ExtendColumn(fpData, 1, 0, False)
        End If
    End Sub

    Private Sub frmTree_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Reapplies the formatting for the current mode once the user finishes resizing the form.
        Call Format_Output()
    End Sub
    ''' <summary>
    ''' Only Location, Cattle and Feed are formatted. Composite and any other mode do nothing.
    ''' </summary>
    Public Sub Format_Output()
        Select Case curValues
            Case "Location"
                Call Format_Location_Values()
                Exit Sub
            Case "Cattle"
                Call Format_Cattle_Values()
                Exit Sub
            Case "Feed"
                Call Format_Feed_Values()
            Case Else
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the farm model using selLocation and selCattle. The Feed mode calls
    ''' SetUp_Feed_Values, and Composite is not handled.
    ''' </summary>
    Public Sub Reset_Output()
        Select Case curValues
            Case "Location"
                Call SetUp_Location_Values(Farm.Locations(selLocation))
                Exit Sub
            Case "Cattle"
                Call SetUp_Cattle_Values(Farm.Locations(selLocation).Cattle(selCattle))
                Exit Sub
            Case "Feed"
                Call SetUp_Feed_Values()
            Case Else
                Exit Sub
        End Select
    End Sub
    Private Sub frmTree_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Expand_Panel runs before the geometry is read, so the saved location, size and splitter
        ' distance are the values after it has run.
        Call Expand_Panel()
        My.Settings.Farm_Tree_Screen_Location = Me.Location
        My.Settings.Farm_Tree_Screen_Size = Me.Size

        ' The splitter distance is stored as a string made with CStr.
        My.Settings.FarmOverview_Screen_Splitter_Distance = CStr(splFarm.SplitterDistance)

        My.Settings.Save()
    End Sub
    Private Sub frmTree_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Sets the FarmTree reference to Nothing after the form has closed.
        FarmTree = Nothing
    End Sub

End Class
