''' <summary>
''' The model library's jobs: a composite's weighted averages and growth requirements.
''' </summary>
Public Class LibraryTests

    Private Shared Function Feed(name As String, dm As Single, cp As Single, ndf As Single) As clsFeed
        Dim f As New clsFeed(name, "Test", "1", "JALNENEX")
        f.DM = dm
        f.CP = cp
        f.NDF = ndf
        Return f
    End Function

    <Fact>
    Public Sub Composite_averages_weigh_each_feed_by_its_dry_matter_share()
        Dim hay = Feed("Hay", 88, 18, 45)
        Dim corn = Feed("Corn", 88, 9, 10)
        Dim comp As New clsComposite("Mix", "Test", "1", "JALNENEX", New ArrayList From {hay, corn}, New List(Of Single) From {3, 1})
        comp.ComputeWeightedAverages()
        ' 75 % of the dry matter is hay: 0.75 * 18 + 0.25 * 9 and 0.75 * 45 + 0.25 * 10.
        Assert.Equal(15.75!, comp.CP, 3)
        Assert.Equal(36.25!, comp.NDF, 3)
        Assert.Equal(88.0!, comp.DM, 3)
    End Sub

    <Fact>
    Public Sub Composite_shares_stay_with_their_feeds_and_nested_mixes_are_read_through()
        Dim hay = Feed("Hay", 88, 18, 45), corn = Feed("Corn", 50, 9, 10)
        Dim comp As New clsComposite("Mix", "Test", "2", "JALNENEX", New ArrayList From {hay, corn}, New List(Of Single) From {1, 1})
        ' Amounts listed corn first: 3 kg DM corn (6 as fed), 1 kg DM hay (1.136 as fed).
        comp.Adjust_Mix_With_DM_Amounts(New List(Of String) From {corn.ID, hay.ID}, New List(Of Single) From {3, 1})
        Assert.Equal(25.0!, comp.DMper(0), 2)
        Assert.Equal(100 * 1.13636! / 7.13636!, comp.AFper(0), 2)
        comp.Adjust_Mix_With_AF_Amounts(New List(Of String) From {corn.ID, hay.ID}, New List(Of Single) From {6, 1})
        Assert.Equal(100 * 0.88! / 3.88!, comp.DMper(0), 2)
        Assert.Equal(100.0! / 7, comp.AFper(0), 2)

        ' Oil (EE 50, 80 % of it fatty acids) in a mix, in a mix, in a mix.
        Dim oil = Feed("Oil", 100, 0, 0)
        oil.EE = 50 : oil.TFA_EE = 80
        Dim inner As New clsComposite("Inner", "Test", "3", "JALNENEX", New ArrayList From {oil, corn}, New List(Of Single) From {1, 1})
        Dim outer As New clsComposite("Outer", "Test", "4", "JALNENEX", New ArrayList From {inner}, New List(Of Single) From {1})
        Dim top As New clsComposite("Top", "Test", "5", "JALNENEX", New ArrayList From {outer}, New List(Of Single) From {1})
        Assert.Equal(20.0!, inner.TFA_EE, 3)
        Assert.Equal(inner.TFA_EE, outer.TFA_EE, 3)
        ' The as-fed mix optimizer counts the inner mix's fatty acids (% of DM) once, per kg as fed.
        Assert.Equal(inner.TFA_EE / 100 * inner.DM / 100, New clsMixOptimizer_AF(outer, 1000).Get_Mix_Nutrient_Coefficient(outer, "TFA_EE", inner), 4)
        Assert.True(top.ContainsFeed(oil.ID, True))
    End Sub

    <Fact>
    Public Sub Feed_and_recipe_values_stay_finite_and_survive_a_copy()
        ' %DM values given while CP and NDF are still 0 store no infinite share.
        Dim f = Feed("Premix", 95, 0, 0)
        f.NDIP_DM = 2 : f.ADIP_DM = 1 : f.Lignin_DM = 3
        Assert.Equal({0!, 0!, 0!}, {f.NDIP, f.ADIP, f.Lignin})
        ' 3 kg DM of hay (88 % DM) and 1 kg DM of corn (50 % DM) are 3 / 0.88 + 2 kg as fed.
        Dim r As New clsRecipe("Ration", New ArrayList From {Feed("Hay", 88, 18, 45), Feed("Corn", 50, 9, 10)}, New List(Of Single) From {3, 1})
        Assert.Equal(4.0!, r.Get_TotalDMFed(3 / 0.88! + 2), 3)
        r.Milk_Feed_IDs = New List(Of String) From {"Milk-1"}
        Assert.Equal(r.Milk_Feed_IDs, New clsRecipe(r).Milk_Feed_IDs)
    End Sub

    Private Shared Function Growth(ebg As Single, swg As Single, dietNEg As Single, dietMEng As Single) As clsGrowth
        Dim g As New clsGrowth("Cattle", False, 600, 330, 280, 300, ebg, swg, swg, 0, 0, dietNEg, dietMEng, New Single(9) {}, 8, 0, 0, "")
        g.Evaluate()
        Return g
    End Function

    <Fact>
    Public Sub Growth_energy_and_protein_rise_with_gain_and_follow_the_diet()
        Dim slow = Growth(0.5, 0.5, 1.2, 2.4)
        Dim fast = Growth(1.0, 1.0, 1.2, 2.4)
        Assert.True(fast.RE > slow.RE)
        Assert.True(fast.NP_Req > slow.NP_Req)
        ' ME for gain is retained energy over kg = NEg / MEng.
        Assert.Equal(fast.RE / 0.5!, fast.MEng_Req, 3)
        ' MP is NP over the weight-based ratio 0.834 - 300 * 0.00114.
        Assert.Equal(fast.NP_Req / (0.834! - 300 * 0.00114!), fast.MP_Req, 2)
        ' No gain, no growth requirement; no diet MEng, kg 0 and no ME requirement.
        Dim none = Growth(0, 0, 1.2, 2.4)
        Assert.Equal(0!, none.RE)
        Assert.Equal(0!, none.NP_Req)
        Assert.Equal(0!, Growth(1.0, 1.0, 1.2, 0).MEng_Req)
    End Sub

    <Fact>
    Public Sub Sheep_growth_pregnancy_and_reserves_follow_their_equations()
        ' Sheep: ME for gain is retained energy over kg.
        Dim g As New clsGrowth("Sheep", False, 80, 40, 36, 38, 0.2, 0.2, 0.2, 0, 0, 1.2, 2.4, New Single(9) {}, 1.5, 0, 0, "")
        g.Evaluate()
        Assert.True(g.kg > 0 AndAlso g.kg < 1)
        Assert.Equal(g.RE_wo_Mammogenesis / g.kg, g.MEng_Req, 3)
        ' Ewe's pregnancy minerals: day 133 is in the late band.
        Dim u As New clsUterus("Sheep", False, 5, 133, 1, 1, 1, 1, New Single(9) {}, New Single(9) {}, "")
        u.Evaluate()
        Assert.Equal(0.329! * 5, u.Ca_Req, 3)
        ' A loss of condition aims below the current score; a goat's composition uses the goat equations.
        For Each Species In {"Sheep", "Goat"}
            Dim r As New clsReserves(Species, 6, 50, 4, 30, 0.7, New Single(9) {}, "")
            r.Evaluate()
            Assert.Equal(4.0!, r.Target_BCS9_Loss, 3)
            Assert.True(r.Target_BCS_Loss_Fat_Prop_Diff < 0)
        Next
        Dim goat As New clsReserves("Goat", 6, 50, 6, 30, 0.7, New Single(9) {}, "")
        goat.Evaluate()
        Assert.Equal(0!, goat.Target_BCS_Loss_Fat_Prop_Diff, 4)
    End Sub

End Class
