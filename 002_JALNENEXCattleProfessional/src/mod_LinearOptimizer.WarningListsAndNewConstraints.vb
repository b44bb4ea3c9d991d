' Supplies helpers for the linear optimizer. One routine appends matching nutrient column labels
' to three caller-owned lists, and two factory functions fill linNC and linFC records from plain
' arguments. For linFC, the feed's cost is also rescaled by its dry matter.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module mod_LinearOptimizer
    ''' <summary>
    ''' Appends 27 labels to each list, never clearing them first, so the caller should pass empty
    ''' lists. Position i names the same nutrient in every list: the required-percentage label, the
    ''' concentration label and the amount label. Items must therefore be added in the same order in
    ''' all three.
    ''' </summary>
    Private Sub Get_Min_Vit_AA_Potential_Warning_Constraints(ByRef reqList As List(Of String), ByRef perList As List(Of String), ByRef amtList As List(Of String))
        reqList.Add("Ca (%Rqd)")
        reqList.Add("P (%Rqd)")
        reqList.Add("K (%Rqd)")
        reqList.Add("Mg (%Rqd)")
        reqList.Add("S (%Rqd)")
        reqList.Add("Na (%Rqd)")
        reqList.Add("Cl (%Rqd)")
        reqList.Add("Fe (%Rqd)")
        reqList.Add("Zn (%Rqd)")
        reqList.Add("Co (%Rqd)")
        reqList.Add("I (%Rqd)")
        reqList.Add("Mn (%Rqd)")
        reqList.Add("Se (%Rqd)")
        reqList.Add("Cu (%Rqd)")
        reqList.Add("Vit-A (%Rqd)")
        reqList.Add("Vit-D (%Rqd)")
        reqList.Add("Vit-E (%Rqd)")
        perList.Add("Ca (%DM)")
        perList.Add("P (%DM)")
        perList.Add("K (%DM)")
        perList.Add("Mg (%DM)")
        perList.Add("S (%DM)")
        perList.Add("Na (%DM)")
        perList.Add("Cl (%DM)")
        perList.Add("Fe (ppm)")
        perList.Add("Zn (ppm)")
        perList.Add("Co (ppm)")
        perList.Add("I (ppm)")
        perList.Add("Mn (ppm)")
        perList.Add("Se (ppm)")
        perList.Add("Cu (ppm)")
        perList.Add("Vit-A")
        perList.Add("Vit-D")
        perList.Add("Vit-E")
        amtList.Add("Ca (g)")
        amtList.Add("P (g)")
        amtList.Add("K (g)")
        amtList.Add("Mg (g)")
        amtList.Add("S (g)")
        amtList.Add("Na (g)")
        amtList.Add("Cl (g)")
        amtList.Add("Fe (mg)")
        amtList.Add("Zn (mg)")
        amtList.Add("Co (mg)")
        amtList.Add("I (mg)")
        amtList.Add("Mn (mg)")
        amtList.Add("Se (mg)")
        amtList.Add("Cu (mg)")
        amtList.Add("Vit-A (KIU)")
        amtList.Add("Vit-D (KIU)")
        amtList.Add("Vit-E (IU)")

        ' Amino acids follow the 17 minerals and vitamins, so MET sits at index 17 in every list.
        ' Their concentration labels are %MP, not %DM.
        reqList.Add("MET (%Rqd)")
        reqList.Add("LYS (%Rqd)")
        reqList.Add("ARG (%Rqd)")
        reqList.Add("THR (%Rqd)")
        reqList.Add("LEU (%Rqd)")
        reqList.Add("ILE (%Rqd)")
        reqList.Add("VAL (%Rqd)")
        reqList.Add("HIS (%Rqd)")
        reqList.Add("PHE (%Rqd)")
        reqList.Add("TRP (%Rqd)")
        perList.Add("MET (%MP)")
        perList.Add("LYS (%MP)")
        perList.Add("ARG (%MP)")
        perList.Add("THR (%MP)")
        perList.Add("LEU (%MP)")
        perList.Add("ILE (%MP)")
        perList.Add("VAL (%MP)")
        perList.Add("HIS (%MP)")
        perList.Add("PHE (%MP)")
        perList.Add("TRP (%MP)")
        amtList.Add("MET (g)")
        amtList.Add("LYS (g)")
        amtList.Add("ARG (g)")
        amtList.Add("THR (g)")
        amtList.Add("LEU (g)")
        amtList.Add("ILE (g)")
        amtList.Add("VAL (g)")
        amtList.Add("HIS (g)")
        amtList.Add("PHE (g)")
        amtList.Add("TRP (g)")

    End Sub
    ''' <summary>
    ''' Copies each argument into a fresh linNC without checking it. MinVal and MaxVal are -1
    ''' whenever the caller omits them.
    ''' </summary>
    Public Function New_linNC(ByVal Name As String, ByVal perMinVal As Double, ByVal perMaxVal As Double, ByVal Base As Double, ByVal UseBase As Boolean, Optional ByVal MinVal As Double = -1, Optional ByVal MaxVal As Double = -1) As linNC
        Dim objTemp As linNC

        objTemp = New linNC()

        objTemp.Name = Name
        objTemp.perMin = perMinVal
        objTemp.perMax = perMaxVal
        objTemp.Base = Base
        objTemp.UseBase = UseBase
        objTemp.minVal = MinVal
        objTemp.maxVal = MaxVal

        New_linNC = objTemp
    End Function
    ''' <summary>
    ''' Fd must be a clsFeed or a clsComposite. Any other type reaches the clsComposite DirectCast
    ''' and throws InvalidCastException.
    ''' </summary>
    Public Function New_linFC(ByVal Fd As Object, ByVal Selected As Boolean, _
                                ByVal Cost As Single, ByVal Min As Single, _
                                ByVal Max As Single) As linFC
        Dim objTemp As linFC

        'Initialize a structure as it is not a reference type object
        objTemp = New linFC()

        If TypeOf Fd Is JALNENEX.Cattle_Class_Library.clsFeed Then
            objTemp.FeedID = DirectCast(Fd, JALNENEX.Cattle_Class_Library.clsFeed).ID
            ' Cost is divided by 1000 and by the dry-matter fraction. For example, Cost 250 with
            ' DM 50 gives 250 / 1000 / 0.5 = 0.5.
            objTemp.Cost = Cost / 1000 / (DirectCast(Fd, JALNENEX.Cattle_Class_Library.clsFeed).DM / 100)
            ' CostFactor is the same scaling without the price, so objTemp.Cost always equals the
            ' input Cost times CostFactor. With DM 50 it is 0.001 / 0.5 = 0.002.
            objTemp.CostFactor = 0.001 / (DirectCast(Fd, JALNENEX.Cattle_Class_Library.clsFeed).DM / 100)
        Else
            ' A composite goes through the same cost scaling as a single feed, using the
            ' composite's own ID and DM.
            objTemp.FeedID = DirectCast(Fd, JALNENEX.Cattle_Class_Library.clsComposite).ID
            objTemp.Cost = Cost / 1000 / (DirectCast(Fd, JALNENEX.Cattle_Class_Library.clsComposite).DM / 100)
            objTemp.CostFactor = 0.001 / (DirectCast(Fd, JALNENEX.Cattle_Class_Library.clsComposite).DM / 100)
        End If

        ' Selected, Min and Max are stored as given. Only the cost fields are rescaled.
        objTemp.Selected = Selected
        objTemp.Min = Min
        objTemp.Max = Max
        Return objTemp
    End Function

End Module
