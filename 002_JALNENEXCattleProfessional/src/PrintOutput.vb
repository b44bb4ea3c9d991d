' Gathers values for cattle reports into three read-only holders and two mutable ones.
' clsCR_Misc_Outputs reads a clsFarm and a clsCattle once, in its constructor, to derive income
' and milk figures and undigested NDF as a share of body weight. clsCR_FeedingSheet_Variables
' copies the feeding-sheet settings from the same clsCattle. clsCR_Milk_Step_Variables and
' CR_Ration_Feeds only hold values passed to their constructors, except that feed identity text is
' looked up from the feed ID.
Imports JALNENEX.Cattle_Class_Library

Public Class clsCR_Misc_Outputs

    Public ReadOnly Property IOFC As Single
    Public ReadOnly Property IOpurFC As Single
    Public ReadOnly Property Milk_To_Cover_Feed_Costs As Single

    Public ReadOnly Property uNDF_12HR_perBW As Single
    Public ReadOnly Property uNDF_30HR_perBW As Single
    Public ReadOnly Property uNDF_72HR_perBW As Single
    Public ReadOnly Property uNDF_120HR_perBW As Single
    Public ReadOnly Property uNDF_240HR_perBW As Single

    Public Sub New(F As clsFarm, C As Cattle_Class_Library.clsCattle)
        ' IOFC and IOpurFC are both calculated by clsCattle from the same farm pricing arguments
        ' in the same order, so a change to the pricing inputs must be made to both calls.
        _IOFC = C.IOFC(F.UseMilkComponentPricing, F.NetMilkPrice, F.ProteinPrice, F.FatPrice, F.OtherSolidsPrice, F.TotalPremiums, F.TotalDeductions, F.ppd, F.NetAnimalValue)
        _IOpurFC = C.IOpurFC(F.UseMilkComponentPricing, F.NetMilkPrice, F.ProteinPrice, F.FatPrice, F.OtherSolidsPrice, F.TotalPremiums, F.TotalDeductions, F.ppd, F.NetAnimalValue)
        ' Dividing the ration's total cost by the net milk price gives the milk whose value equals
        ' the feed cost. For example, 8 / 0.2 = 40, and that result is passed through
        ' DisplayWeight before it is stored.
        _Milk_To_Cover_Feed_Costs = DisplayWeight(C.Ration.TotalCost / F.NetMilkPrice)

        ' The total is divided by 1000, then by FBW, then multiplied by 100. For example, 5000 /
        ' 1000 = 5, 5 / 500 = 0.01, and 0.01 * 100 = 1 %BW. The four lines below use the same
        ' scaling.
        _uNDF_12HR_perBW = C.GIT.uNDF_12HR_Total / 1000 / C.FBW * 100  '%BW
        _uNDF_30HR_perBW = C.GIT.uNDF_30HR_Total / 1000 / C.FBW * 100  '%BW
        _uNDF_72HR_perBW = C.GIT.uNDF_72HR_Total / 1000 / C.FBW * 100  '%BW
        _uNDF_120HR_perBW = C.GIT.uNDF_120HR_Total / 1000 / C.FBW * 100  '%BW
        _uNDF_240HR_perBW = C.GIT.uNDF_240HR_Total / 1000 / C.FBW * 100  '%BW

    End Sub

End Class

''' <summary>
''' Only one of Amount and perIntake is taken from the animal, depending on the sheet mode, and the
''' other is stored as 0.
''' </summary>
Public Class clsCR_FeedingSheet_Variables

    Public ReadOnly Property ByCow As Boolean
    Public ReadOnly Property numCows As Integer
    Public ReadOnly Property Amount() As Integer
    Public ReadOnly Property perIntake() As Integer
    Public ReadOnly Property Increment() As Integer
    Public ReadOnly Property NumIncrements() As Integer

    Public ReadOnly Property Feeding_Sheet_Notes As String

    Public Sub New(C As clsCattle)

        ' Any value other than 0 takes the Else branch, so there is no third mode.
        If C.FeedingSheet_By = 0 Then  'By Cow
            _ByCow = True
            _numCows = C.NumAnimals
            _Amount = 0
            _perIntake = C.FeedingSheet_perIntake
        Else
            _ByCow = False
            _numCows = C.NumAnimals
            _Amount = C.FeedingSheet_Amount
            _perIntake = 0
        End If

        ' Increment and NumIncrements are copied in both modes.
        _Increment = C.FeedingSheet_Increment
        _NumIncrements = C.FeedingSheet_NumIncrements

        _Feeding_Sheet_Notes = C.FeedingSheetNotes
    End Sub

End Class

''' <summary>
''' Plain holder whose constructor copies each argument into the property of the same name, with no
''' checks.
''' </summary>
Public Class clsCR_Milk_Step_Variables
    Public Property Milk_Production As Single
    Public Property Milk_Increment As Single
    Public Property Num_Milk_Increments As Integer
    Public Property FeedName As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    Public Property DM As Single
    Public Property Cost_per_Ton As Single

    Public Sub New(Milk_Production As Single, Milk_Increment As Single, Num_Milk_Increments As Integer, FeedName As String, Source As String, SourceID As String, Mill_ID As String, DM As Single, Cost_per_Ton As Single)
        Me.Milk_Production = Milk_Production
        Me.Milk_Increment = Milk_Increment
        Me.Num_Milk_Increments = Num_Milk_Increments
        Me.FeedName = FeedName
        Me.Source = Source
        Me.SourceID = SourceID
        Me.Mill_ID = Mill_ID
        Me.DM = DM
        Me.Cost_per_Ton = Cost_per_Ton
    End Sub


End Class
Public Class CR_Ration_Feeds

    Public Property FeedID As String
    Public Property Name As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    Public Property FeedType As String
    Public Property DMFed As Single
    Public Property AsFed As Single
    Public Property Cost As Single
    Public Property Cost_per_Head As Single
    Public Property CHO_A1_Intake As Single
    Public Property CHO_A2_Intake As Single
    Public Property CHO_A3_Intake As Single
    Public Property CHO_A4_Intake As Single
    Public Property CHO_B1_Intake As Single
    Public Property CHO_B2_Intake As Single
    Public Property CHO_B3_Intake As Single
    Public Property CHO_C_Intake As Single
    Public Property Prt_A1_Intake As Single
    Public Property peNDF_Intake As Single
    Public Property NFC_Intake As Single

    Public Sub New(Fd_ID As String, FeedType As String, DMFed As Single, AsFed As Single, Cost As Single, Cost_per_Head As Single, CHO_A1_Intake As Single, CHO_A2_Intake As Single, CHO_A3_Intake As Single, CHO_A4_Intake As Single, CHO_B1_Intake As Single, CHO_B2_Intake As Single, CHO_B3_Intake As Single, CHO_C_Intake As Single, Prt_A1_Intake As Single, peNDF_Intake As Single, NFC_Intake As Single)
        FeedID = Fd_ID
        Me.FeedType = FeedType
        ' FeedID must be assigned before this call because it is the lookup input. No other line
        ' sets Name, Source, SourceID or Mill_ID, so they get values only if Get_Feed_ID_Factors
        ' writes them back through its parameters.
        Get_Feed_ID_Factors(FeedID, Name, Source, SourceID, Mill_ID)
        Me.DMFed = DMFed
        Me.AsFed = AsFed
        Me.Cost = Cost
        Me.Cost_per_Head = Cost_per_Head
        Me.CHO_A1_Intake = CHO_A1_Intake
        Me.CHO_A2_Intake = CHO_A2_Intake
        Me.CHO_A3_Intake = CHO_A3_Intake
        Me.CHO_A4_Intake = CHO_A4_Intake
        Me.CHO_B1_Intake = CHO_B1_Intake
        Me.CHO_B2_Intake = CHO_B2_Intake
        Me.CHO_B3_Intake = CHO_B3_Intake
        Me.CHO_C_Intake = CHO_C_Intake
        Me.Prt_A1_Intake = Prt_A1_Intake
        Me.peNDF_Intake = peNDF_Intake
        Me.NFC_Intake = NFC_Intake
    End Sub

End Class
