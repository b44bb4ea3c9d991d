Partial Public Class clsLowerTract

    ''' <summary>
    ''' Recomputes every lower-tract result for the current ration in one pass. Per-feed values are
    ''' read from and written to tables keyed by each feed's ID. Ration totals are rebuilt from
    ''' zero. The ration-level ratios are calculated only after all per-feed loops have finished,
    ''' because they divide one ration total by another.
    ''' </summary>
    Public Sub Evaluate()

        ' Runs before any per-feed value is written, so entries stored by this pass are not
        ' removed afterwards.
        ClearHashtables()

        ' These totals are built with += inside the loop, so they must be zeroed first. Without
        ' the reset, a second call to Evaluate would add the same feeds on top of the previous
        ' result.
        _Total_FID_RUCA1 = 0
        _Total_FID_RUCA2 = 0
        _Total_FID_RUCA3 = 0
        _Total_FID_RUCA4 = 0
        _Total_FID_RUCB1 = 0
        _Total_FID_RUCB2 = 0
        _Total_FID_RUCB3 = 0
        _Total_FID_RUCC = 0
        _Total_FID_RUPA = 0
        _Total_FID_RUPB1 = 0
        _Total_FID_RUPB2 = 0
        _Total_FID_RUPB3 = 0
        _Total_FID_RUPC = 0
        _Total_FID_Ash = 0

        ' One loop variable serves all five feed loops in this method. Each For Each reassigns it,
        ' so no loop depends on where the previous one left it.
        Dim TempFeed As clsFeed

        ' Every one of these locals is reassigned for each feed before it is used, so no value
        ' carries over from the previous feed.
        Dim FID_RUCA1 As Single
        Dim FID_RUCA2 As Single
        Dim FID_RUCA3 As Single
        Dim FID_RUCA4 As Single
        Dim FID_RUCB1 As Single
        Dim FID_RUCB2 As Single
        Dim FID_RUCB3 As Single
        Dim FID_RUCC As Single
        Dim FID_RUPA As Single
        Dim FID_RUPB1 As Single
        Dim FID_RUPB2 As Single
        Dim FID_RUPB3 As Single
        Dim FID_RUPC As Single
        Dim FID_Ash As Single

        ' With no feed list, or an empty one, the loop is skipped and every total stays at zero.
        ' The ratio sections further down then fall into their zero branches instead of dividing
        ' by zero.
        If Not IsNothing(_Feeds) Then
            ' The two checks are nested rather than joined with And, because VB's And evaluates
            ' both sides and would read _Feeds.Count even when _Feeds is Nothing.
            If _Feeds.Count > 0 Then

                ' Each feed's ID is the key for every per-feed table read and written below. If
                ' two feeds share an ID, both read the same input entries and both add into the
                ' totals. The stored per-feed entry then holds the later feed's value.
                For Each TempFeed In _Feeds

                    ' Inside the With block, .ID is TempFeed.ID. The digestibility fields are
                    ' written out as TempFeed.… but refer to the same object.
                    With TempFeed
                        ' The feed's intestinal digestibility is a percentage, so it is divided by
                        ' 100 here. For example, a rumen-undegraded amount of 2.0 at 90 percent
                        ' digestibility gives 1.8.
                        FID_RUCA1 = _RUCA1(.ID) * (TempFeed.CHO_A1_ID / 100)
                        ' Each carbohydrate fraction pairs its own undegraded amount with its own
                        ' CHO digestibility field. Adding a fraction therefore needs a new table,
                        ' feed field, local, total, reset and per-feed store, kept in step.
                        FID_RUCA2 = _RUCA2(.ID) * (TempFeed.CHO_A2_ID / 100)
                        FID_RUCA3 = _RUCA3(.ID) * (TempFeed.CHO_A3_ID / 100)
                        FID_RUCA4 = _RUCA4(.ID) * (TempFeed.CHO_A4_ID / 100)
                        FID_RUCB1 = _RUCB1(.ID) * (TempFeed.CHO_B1_ID / 100)
                        FID_RUCB2 = _RUCB2(.ID) * (TempFeed.CHO_B2_ID / 100)
                        FID_RUCB3 = _RUCB3(.ID) * (TempFeed.CHO_B3_ID / 100)
                        FID_RUCC = _RUCC(.ID) * (TempFeed.CHO_C_ID / 100)
                        ' Each protein fraction uses its own digestibility percentage from the
                        ' feed. Fraction C is included here as well, using Prot_C_ID.
                        FID_RUPA = _RUPA(.ID) * (TempFeed.Prot_A_ID / 100)
                        FID_RUPB1 = _RUPB1(.ID) * (TempFeed.Prot_B1_ID / 100)
                        FID_RUPB2 = _RUPB2(.ID) * (TempFeed.Prot_B2_ID / 100)
                        FID_RUPB3 = _RUPB3(.ID) * (TempFeed.Prot_B3_ID / 100)
                        FID_RUPC = _RUPC(.ID) * (TempFeed.Prot_C_ID / 100)
                        ' Ash follows the same pattern: the undegraded ash amount in _Ash is
                        ' scaled by the feed's Ash_ID percentage.
                        FID_Ash = _Ash(.ID) * (TempFeed.Ash_ID / 100)

                        ' Ration totals grow by each feed's value. For example, two feeds giving
                        ' 1.8 and 0.6 leave _Total_FID_RUCA1 at 2.4 after the loop.
                        _Total_FID_RUCA1 += FID_RUCA1
                        _Total_FID_RUCA2 += FID_RUCA2
                        _Total_FID_RUCA3 += FID_RUCA3
                        _Total_FID_RUCA4 += FID_RUCA4
                        _Total_FID_RUCB1 += FID_RUCB1
                        _Total_FID_RUCB2 += FID_RUCB2
                        _Total_FID_RUCB3 += FID_RUCB3
                        _Total_FID_RUCC += FID_RUCC
                        _Total_FID_RUPA += FID_RUPA
                        _Total_FID_RUPB1 += FID_RUPB1
                        _Total_FID_RUPB2 += FID_RUPB2
                        _Total_FID_RUPB3 += FID_RUPB3
                        _Total_FID_RUPC += FID_RUPC
                        _Total_FID_Ash += FID_Ash

                        ' Per-feed results go under the feed's ID into tables that ClearHashtables
                        ' emptied at the start. After the loop they hold one entry per distinct ID
                        ' in _Feeds.
                        _FID_RUCA1(.ID) = FID_RUCA1
                        _FID_RUCA2(.ID) = FID_RUCA2
                        _FID_RUCA3(.ID) = FID_RUCA3
                        _FID_RUCA4(.ID) = FID_RUCA4
                        _FID_RUCB1(.ID) = FID_RUCB1
                        _FID_RUCB2(.ID) = FID_RUCB2
                        _FID_RUCB3(.ID) = FID_RUCB3
                        _FID_RUCC(.ID) = FID_RUCC
                        _FID_RUPA(.ID) = FID_RUPA
                        _FID_RUPB1(.ID) = FID_RUPB1
                        _FID_RUPB2(.ID) = FID_RUPB2
                        _FID_RUPB3(.ID) = FID_RUPB3
                        _FID_RUPC(.ID) = FID_RUPC
                        _FID_Ash(.ID) = FID_Ash
                    End With

                Next

            End If
        End If
        'EE
        _Total_EE_Escape = 0
        ' Reset for the same reason as the other totals: they are accumulated with += below.
        _Total_EE_Absorbed = 0

        ' Scratch values for the ether extract pass, reassigned for every feed before use.
        Dim EE_Escape As Single
        Dim EE_Absorbed As Single

        ' The ether extract pass walks the same feed list again. It reads none of the results of
        ' the loop above, only intake, rumen-degraded amounts and each feed's Fat_ID.
        If Not IsNothing(_Feeds) Then
            If _Feeds.Count > 0 Then
                For Each TempFeed In _Feeds

                    With TempFeed
                        ' Escaped ether extract is intake minus the amount degraded in the rumen.
                        ' This value is not clamped, so if degraded exceeds intake, a negative
                        ' escape is carried into both totals.
                        EE_Escape = _EE_Intake(.ID) - _EE_Rumen_Degraded(.ID)
                        ' Fat_ID is a percentage. For example, an escape of 0.4 at 80 percent
                        ' gives 0.32 absorbed.
                        EE_Absorbed = EE_Escape * (.Fat_ID / 100)

                        ' With no feeds, these two totals stay at the zero set just before the
                        ' declarations.
                        _Total_EE_Escape += EE_Escape
                        _Total_EE_Absorbed += EE_Absorbed

                        ' Each stored entry is exactly what that feed added to the matching total,
                        ' so the table entries sum to the total up to Single rounding.
                        _EE_Escape(.ID) = EE_Escape
                        _EE_Absorbed(.ID) = EE_Absorbed
                    End With

                Next
            End If
        End If


        'Calculates duodenal flow of individual fatty acids from individual feeds

        _Total_FeedDuodenal_C12_0 = 0
        ' All of these are accumulated with += in the loop below. They also serve as denominators
        ' for the apparent absorption and composition ratios later on, so stale values would
        ' distort every ratio.
        _Total_FeedDuodenal_C14_0 = 0
        _Total_FeedDuodenal_C16_0 = 0
        _Total_FeedDuodenal_C16_1 = 0
        _Total_FeedDuodenal_C18_0 = 0
        _Total_FeedDuodenal_C18_1_Trans = 0
        _Total_FeedDuodenal_C18_1_Cis = 0
        _Total_FeedDuodenal_C18_2 = 0
        _Total_FeedDuodenal_C18_3 = 0
        _Total_FeedDuodenal_Other = 0
        _Total_FeedDuodenal_TFA = 0
        _Total_Duodenal_C12_0 = 0
        _Total_Duodenal_C14_0 = 0
        _Total_Duodenal_C16_0 = 0
        _Total_Duodenal_C16_1 = 0
        _Total_Duodenal_C18_0 = 0
        _Total_Duodenal_C18_1_Trans = 0
        _Total_Duodenal_C18_1_Cis = 0
        _Total_Duodenal_C18_2 = 0
        _Total_Duodenal_C18_3 = 0
        _Total_Duodenal_Other = 0
        _Total_Duodenal_FA = 0
        ' Glycerol and pigment totals are also summed in the loop below. They later form part of
        ' _Total_EE_Flow and the denominators of the glycerol and pigment ratios, so they must
        ' start at zero as well.
        _TotalGlycerol = 0
        _TotalPigment = 0

        ' The next three groups split absorption three ways: intact escaped acids
        ' (_Total_FeedAbsorbed_*), free acids (_Total_FFA_Absorbed_*), and their sum
        ' (_Total_Absorbed_*). Each group also has an all-acid total ending in _FA.
        _Total_FeedAbsorbed_C12_0 = 0
        _Total_FeedAbsorbed_C14_0 = 0
        _Total_FeedAbsorbed_C16_0 = 0
        _Total_FeedAbsorbed_C16_1 = 0
        _Total_FeedAbsorbed_C18_0 = 0
        _Total_FeedAbsorbed_C18_1_Trans = 0
        _Total_FeedAbsorbed_C18_1_Cis = 0
        _Total_FeedAbsorbed_C18_2 = 0
        _Total_FeedAbsorbed_C18_3 = 0
        _Total_FeedAbsorbed_Other = 0
        _Total_FeedAbsorbed_FA = 0

        _Total_FFA_Absorbed_C12_0 = 0
        _Total_FFA_Absorbed_C14_0 = 0
        _Total_FFA_Absorbed_C16_0 = 0
        _Total_FFA_Absorbed_C16_1 = 0
        _Total_FFA_Absorbed_C18_0 = 0
        _Total_FFA_Absorbed_C18_1_Trans = 0
        _Total_FFA_Absorbed_C18_1_Cis = 0
        _Total_FFA_Absorbed_C18_2 = 0
        _Total_FFA_Absorbed_C18_3 = 0
        _Total_FFA_Absorbed_Other = 0
        _Total_FFA_Absorbed_FA = 0

        ' The _Total_Absorbed_* totals are the numerators of the apparent absorption ratios. They
        ' are also the starting point for the *_Abs results that subtract the microbial share near
        ' the end.
        _Total_Absorbed_C12_0 = 0
        _Total_Absorbed_C14_0 = 0
        _Total_Absorbed_C16_0 = 0
        _Total_Absorbed_C16_1 = 0
        _Total_Absorbed_C18_0 = 0
        _Total_Absorbed_C18_1_Trans = 0
        _Total_Absorbed_C18_1_Cis = 0
        _Total_Absorbed_C18_2 = 0
        _Total_Absorbed_C18_3 = 0
        _Total_Absorbed_Other = 0
        _Total_Absorbed_FA = 0
        ' The glycerol and pigment absorbed totals are reset with the rest, since they are
        ' numerators of the glycerol and pigment apparent absorption.
        _TotalGlycerol_Absorbed = 0
        _TotalPigment_Absorbed = 0

        ' As above, each local is assigned for every feed in both branches before use.
        Dim FFA_C12_0 As Single
        Dim FFA_C14_0 As Single
        Dim FFA_C16_0 As Single
        Dim FFA_C16_1 As Single
        Dim FFA_C18_0 As Single
        Dim FFA_C18_1_Trans As Single
        Dim FFA_C18_1_Cis As Single
        Dim FFA_C18_2 As Single
        Dim FFA_C18_3 As Single
        Dim FFA_Other As Single
        ' Total_FFA_Flow holds the ten intact escaped amounts for the current feed, summed before
        ' any free acid flow is added.
        Dim Total_FFA_Flow As Single

        ' Glycerol and Pigment hold what passes the rumen for the current feed: intake minus
        ' degraded.
        Dim Glycerol As Single
        Dim Pigment As Single

        ' FeedDuodenal_* hold each feed's combined duodenal flow: the intact escaped portion plus
        ' that feed's free acid flow.
        Dim FeedDuodenal_C12_0 As Single
        Dim FeedDuodenal_C14_0 As Single
        Dim FeedDuodenal_C16_0 As Single
        Dim FeedDuodenal_C16_1 As Single
        Dim FeedDuodenal_C18_0 As Single
        Dim FeedDuodenal_C18_1_Trans As Single
        Dim FeedDuodenal_C18_1_Cis As Single
        Dim FeedDuodenal_C18_2 As Single
        Dim FeedDuodenal_C18_3 As Single
        Dim FeedDuodenal_Other As Single
        Dim FeedDuodenal_TFA As Single

        ' FeedAbsorbed_* hold absorption of the intact escaped portion only, using the feed's own
        ' per-acid digestibility.
        Dim FeedAbsorbed_C12_0 As Single
        Dim FeedAbsorbed_C14_0 As Single
        Dim FeedAbsorbed_C16_0 As Single
        Dim FeedAbsorbed_C16_1 As Single
        Dim FeedAbsorbed_C18_0 As Single
        Dim FeedAbsorbed_C18_1_Trans As Single
        Dim FeedAbsorbed_C18_1_Cis As Single
        Dim FeedAbsorbed_C18_2 As Single
        Dim FeedAbsorbed_C18_3 As Single
        Dim FeedAbsorbed_Other As Single
        Dim Total_FeedAbsorbed_FA As Single

        ' FFA_Absorbed_* hold absorption of the free acid flow only, using one ration-wide
        ' digestibility per acid.
        Dim FFA_Absorbed_C12_0 As Single
        Dim FFA_Absorbed_C14_0 As Single
        Dim FFA_Absorbed_C16_0 As Single
        Dim FFA_Absorbed_C16_1 As Single
        Dim FFA_Absorbed_C18_0 As Single
        Dim FFA_Absorbed_C18_1_Trans As Single
        Dim FFA_Absorbed_C18_1_Cis As Single
        Dim FFA_Absorbed_C18_2 As Single
        Dim FFA_Absorbed_C18_3 As Single
        Dim FFA_Absorbed_Other As Single
        Dim Total_FFA_Absorbed_FA As Single

        ' Absorbed_* hold the two absorption parts added together for the current feed.
        Dim Absorbed_C12_0 As Single
        Dim Absorbed_C14_0 As Single
        Dim Absorbed_C16_0 As Single
        Dim Absorbed_C16_1 As Single
        Dim Absorbed_C18_0 As Single
        Dim Absorbed_C18_1_Trans As Single
        Dim Absorbed_C18_1_Cis As Single
        Dim Absorbed_C18_2 As Single
        Dim Absorbed_C18_3 As Single
        Dim Absorbed_Other As Single
        Dim Total_Absorbed_FA As Single

        ' Absorbed glycerol and pigment for the current feed, each from one ration-wide fraction.
        Dim Glycerol_Absorbed As Single
        Dim Pigment_Absorbed As Single

        ' Third pass over the feeds, for fatty acid flow and absorption. It reads _kp, _Lipolysis,
        ' the _FAI_* intake tables and the _FFA_Duodenal_* tables, all keyed by feed ID.
        If Not IsNothing(_Feeds) Then
            If _Feeds.Count > 0 Then

                For Each TempFeed In _Feeds

                    With TempFeed
                        ' _kp is multiplied by 100 so it can be added to _Lipolysis on the same
                        ' scale. The result is the share of each intake fatty acid that passes out
                        ' of the rumen before lipolysis. For example, kp 0.05 becomes 5; with
                        ' lipolysis 15 the share is 5 / 20 = 0.25. The guard stops a zero
                        ' denominator; a zero or negative sum sends every acid to zero instead.
                        If (_kp(.ID) * 100) + _Lipolysis(.ID) > 0 Then
                            ' Every acid is scaled by the same escape share. For example, a share
                            ' of 0.25 and a C12:0 intake of 0.8 give an escaped amount of 0.2.
                            FFA_C12_0 = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C12_0(.ID))
                            FFA_C14_0 = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C14_0(.ID))
                            FFA_C16_0 = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C16_0(.ID))
                            FFA_C16_1 = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C16_1(.ID))
                            FFA_C18_0 = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C18_0(.ID))
                            FFA_C18_1_Trans = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C18_1_Trans(.ID))
                            FFA_C18_1_Cis = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C18_1_Cis(.ID))
                            FFA_C18_2 = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C18_2(.ID))
                            FFA_C18_3 = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_C18_3(.ID))
                            ' _FAI_Other is the table behind the FAI_Other property. Its setter
                            ' replaces the table only when every entry lies within FAI_Other_MIN
                            ' and FAI_Other_MAX.
                            FFA_Other = (((_kp(.ID) * 100) / ((_kp(.ID) * 100) + _Lipolysis(.ID))) * _FAI_Other(.ID))
                        Else
                            ' When the passage-plus-lipolysis sum is not positive, no intake fatty
                            ' acid is treated as escaping intact.
                            FFA_C12_0 = 0
                            ' Zeroing all ten keeps this feed's intact contribution at zero. Its
                            ' free acid flows are still added to duodenal flow and absorption
                            ' below.
                            FFA_C14_0 = 0
                            FFA_C16_0 = 0
                            FFA_C16_1 = 0
                            FFA_C18_0 = 0
                            FFA_C18_1_Trans = 0
                            FFA_C18_1_Cis = 0
                            FFA_C18_2 = 0
                            FFA_C18_3 = 0
                            FFA_Other = 0
                        End If

                        'Calculates duodenal flow, absorption coefficient, and absorption of individual fatty acids from individual feeds
                        Total_FFA_Flow = FFA_C12_0 + FFA_C14_0 + FFA_C16_0 + FFA_C16_1 + FFA_C18_0 + FFA_C18_1_Trans + FFA_C18_1_Cis + FFA_C18_2 + FFA_C18_3 + FFA_Other

                        ' Per-feed duodenal flow of each acid is the escaped intact portion plus
                        ' that feed's free fatty acid flow from _FFA_Duodenal_*.
                        FeedDuodenal_C12_0 = FFA_C12_0 + _FFA_Duodenal_C12_0(.ID)
                        ' _FFA_Duodenal_C12_0 through _FFA_Duodenal_C18_3 are the tables behind
                        ' the FFA_Duodenal_* properties, which store only values within each
                        ' acid's limits. For example, an escaped 0.2 plus a free flow of 0.3 gives
                        ' 0.5.
                        FeedDuodenal_C14_0 = FFA_C14_0 + _FFA_Duodenal_C14_0(.ID)
                        FeedDuodenal_C16_0 = FFA_C16_0 + _FFA_Duodenal_C16_0(.ID)
                        FeedDuodenal_C16_1 = FFA_C16_1 + _FFA_Duodenal_C16_1(.ID)
                        FeedDuodenal_C18_0 = FFA_C18_0 + _FFA_Duodenal_C18_0(.ID)
                        FeedDuodenal_C18_1_Trans = FFA_C18_1_Trans + _FFA_Duodenal_C18_1_Trans(.ID)
                        FeedDuodenal_C18_1_Cis = FFA_C18_1_Cis + _FFA_Duodenal_C18_1_Cis(.ID)
                        FeedDuodenal_C18_2 = FFA_C18_2 + _FFA_Duodenal_C18_2(.ID)
                        FeedDuodenal_C18_3 = FFA_C18_3 + _FFA_Duodenal_C18_3(.ID)
                        FeedDuodenal_Other = FFA_Other + _FFA_Duodenal_Other(.ID)
                        ' FeedDuodenal_TFA is the feed's total duodenal fatty acid, with both
                        ' parts summed across all ten acid groups.
                        FeedDuodenal_TFA = FeedDuodenal_C12_0 + FeedDuodenal_C14_0 + FeedDuodenal_C16_0 + FeedDuodenal_C16_1 + FeedDuodenal_C18_0 _
                        + FeedDuodenal_C18_1_Trans + FeedDuodenal_C18_1_Cis + FeedDuodenal_C18_2 + FeedDuodenal_C18_3 + FeedDuodenal_Other

                        ' Like the ether extract escape above, these differences are not clamped.
                        ' Degraded amounts above intake give negative values, which carry into the
                        ' totals and the ratios.
                        Glycerol = _Glycerol_Intake(.ID) - _Glycerol_Degraded(.ID)
                        Pigment = _Pigment_Intake(.ID) - _Pigment_Degraded(.ID)

                        ' Intact escaped acid is absorbed at the feed's own digestibility
                        ' percentage for that acid. For example, 0.2 at 85 percent gives 0.17.
                        FeedAbsorbed_C12_0 = FFA_C12_0 * (.C12_0_ID / 100)
                        FeedAbsorbed_C14_0 = FFA_C14_0 * (.C14_0_ID / 100)
                        FeedAbsorbed_C16_0 = FFA_C16_0 * (.C16_0_ID / 100)
                        FeedAbsorbed_C16_1 = FFA_C16_1 * (.C16_1_ID / 100)
                        FeedAbsorbed_C18_0 = FFA_C18_0 * (.C18_0_ID / 100)
                        FeedAbsorbed_C18_1_Trans = FFA_C18_1_Trans * (.C18_1_Trans_ID / 100)
                        FeedAbsorbed_C18_1_Cis = FFA_C18_1_Cis * (.C18_1_Cis_ID / 100)
                        FeedAbsorbed_C18_2 = FFA_C18_2 * (.C18_2_ID / 100)
                        FeedAbsorbed_C18_3 = FFA_C18_3 * (.C18_3_ID / 100)
                        ' The Other group takes the feed's OtherLipid_ID percentage, the only one
                        ' not named after an acid.
                        FeedAbsorbed_Other = FFA_Other * (.OtherLipid_ID / 100)
                        Total_FeedAbsorbed_FA = FeedAbsorbed_C12_0 + FeedAbsorbed_C14_0 + FeedAbsorbed_C16_0 + FeedAbsorbed_C16_1 + FeedAbsorbed_C18_0 + FeedAbsorbed_C18_1_Trans + FeedAbsorbed_C18_1_Cis _
                         + FeedAbsorbed_C18_2 + FeedAbsorbed_C18_3 + FeedAbsorbed_Other

                        ' The _Rumen_FFA_Digestibility_* values are applied as fractions, with no
                        ' division by 100. They are the same for every feed.
                        FFA_Absorbed_C12_0 = _FFA_Duodenal_C12_0(.ID) * _Rumen_FFA_Digestibility_C12_0
                        ' Free acid flow is absorbed at the ration-wide fraction for that acid.
                        ' For example, a free flow of 0.3 at 0.8 gives 0.24.
                        FFA_Absorbed_C14_0 = _FFA_Duodenal_C14_0(.ID) * _Rumen_FFA_Digestibility_C14_0
                        FFA_Absorbed_C16_0 = _FFA_Duodenal_C16_0(.ID) * _Rumen_FFA_Digestibility_C16_0
                        FFA_Absorbed_C16_1 = _FFA_Duodenal_C16_1(.ID) * _Rumen_FFA_Digestibility_C16_1
                        FFA_Absorbed_C18_0 = _FFA_Duodenal_C18_0(.ID) * _Rumen_FFA_Digestibility_C18_0
                        FFA_Absorbed_C18_1_Trans = _FFA_Duodenal_C18_1_Trans(.ID) * _Rumen_FFA_Digestibility_C18_1_Trans
                        FFA_Absorbed_C18_1_Cis = _FFA_Duodenal_C18_1_Cis(.ID) * _Rumen_FFA_Digestibility_C18_1_Cis
                        FFA_Absorbed_C18_2 = _FFA_Duodenal_C18_2(.ID) * _Rumen_FFA_Digestibility_C18_2
                        FFA_Absorbed_C18_3 = _FFA_Duodenal_C18_3(.ID) * _Rumen_FFA_Digestibility_C18_3
                        FFA_Absorbed_Other = _FFA_Duodenal_Other(.ID) * _Rumen_FFA_Digestibility_Other
                        Total_FFA_Absorbed_FA = FFA_Absorbed_C12_0 + FFA_Absorbed_C14_0 + FFA_Absorbed_C16_0 + FFA_Absorbed_C16_1 + FFA_Absorbed_C18_0 + FFA_Absorbed_C18_1_Trans + FFA_Absorbed_C18_1_Cis _
                         + FFA_Absorbed_C18_2 + FFA_Absorbed_C18_3 + FFA_Absorbed_Other

                        ' Absorbed amount per acid is the intact-portion absorption plus the
                        ' free-acid absorption.
                        Absorbed_C12_0 = FeedAbsorbed_C12_0 + FFA_Absorbed_C12_0
                        ' Continuing the example, 0.17 intact plus 0.24 free gives 0.41 absorbed
                        ' C12:0 for this feed.
                        Absorbed_C14_0 = FeedAbsorbed_C14_0 + FFA_Absorbed_C14_0
                        Absorbed_C16_0 = FeedAbsorbed_C16_0 + FFA_Absorbed_C16_0
                        Absorbed_C16_1 = FeedAbsorbed_C16_1 + FFA_Absorbed_C16_1
                        Absorbed_C18_0 = FeedAbsorbed_C18_0 + FFA_Absorbed_C18_0
                        Absorbed_C18_1_Trans = FeedAbsorbed_C18_1_Trans + FFA_Absorbed_C18_1_Trans
                        Absorbed_C18_1_Cis = FeedAbsorbed_C18_1_Cis + FFA_Absorbed_C18_1_Cis
                        Absorbed_C18_2 = FeedAbsorbed_C18_2 + FFA_Absorbed_C18_2
                        Absorbed_C18_3 = FeedAbsorbed_C18_3 + FFA_Absorbed_C18_3
                        Absorbed_Other = FeedAbsorbed_Other + FFA_Absorbed_Other
                        ' Up to Single rounding, this equals Total_FeedAbsorbed_FA plus
                        ' Total_FFA_Absorbed_FA, because each side adds the same twenty terms.
                        Total_Absorbed_FA = Absorbed_C12_0 + Absorbed_C14_0 + Absorbed_C16_0 + Absorbed_C16_1 + Absorbed_C18_0 + Absorbed_C18_1_Trans + Absorbed_C18_1_Cis + Absorbed_C18_2 + Absorbed_C18_3 + Absorbed_Other

                        ' _ID_Glycerol and _ID_Pigment are also applied directly as fractions,
                        ' unlike the percentages read from each feed.
                        Glycerol_Absorbed = Glycerol * _ID_Glycerol
                        Pigment_Absorbed = Pigment * _ID_Pigment

                        ' _Total_FeedDuodenal_* collect only the intact escaped amounts. The
                        ' combined flows go to _Total_Duodenal_* below.
                        _Total_FeedDuodenal_C12_0 += FFA_C12_0
                        _Total_FeedDuodenal_C14_0 += FFA_C14_0
                        _Total_FeedDuodenal_C16_0 += FFA_C16_0
                        _Total_FeedDuodenal_C16_1 += FFA_C16_1
                        _Total_FeedDuodenal_C18_0 += FFA_C18_0
                        _Total_FeedDuodenal_C18_1_Trans += FFA_C18_1_Trans
                        _Total_FeedDuodenal_C18_1_Cis += FFA_C18_1_Cis
                        _Total_FeedDuodenal_C18_2 += FFA_C18_2
                        _Total_FeedDuodenal_C18_3 += FFA_C18_3
                        _Total_FeedDuodenal_Other += FFA_Other
                        ' Total_FFA_Flow is the sum of the ten escaped intact amounts only.
                        _Total_FeedDuodenal_TFA += Total_FFA_Flow

                        ' _Total_Duodenal_* hold the combined flows. After the loop they are the
                        ' denominators for apparent absorption and the numerators of every
                        ' composition share.
                        _Total_Duodenal_C12_0 += FeedDuodenal_C12_0
                        _Total_Duodenal_C14_0 += FeedDuodenal_C14_0
                        _Total_Duodenal_C16_0 += FeedDuodenal_C16_0
                        _Total_Duodenal_C16_1 += FeedDuodenal_C16_1
                        _Total_Duodenal_C18_0 += FeedDuodenal_C18_0
                        _Total_Duodenal_C18_1_Trans += FeedDuodenal_C18_1_Trans
                        _Total_Duodenal_C18_1_Cis += FeedDuodenal_C18_1_Cis
                        _Total_Duodenal_C18_2 += FeedDuodenal_C18_2
                        _Total_Duodenal_C18_3 += FeedDuodenal_C18_3
                        _Total_Duodenal_Other += FeedDuodenal_Other
                        ' _Total_Duodenal_FA is built from each feed's ten-acid total, so it
                        ' matches the sum of the ten per-acid totals up to Single rounding.
                        _Total_Duodenal_FA += FeedDuodenal_TFA

                        ' Glycerol and pigment totals are added to _Total_Duodenal_FA after the
                        ' loop to form _Total_EE_Flow.
                        _TotalGlycerol += Glycerol
                        _TotalPigment += Pigment

                        ' Absorption totals for the intact part, the free part and their sum are
                        ' each kept per acid and for all acids together.
                        _Total_FeedAbsorbed_C12_0 += FeedAbsorbed_C12_0
                        _Total_FeedAbsorbed_C14_0 += FeedAbsorbed_C14_0
                        _Total_FeedAbsorbed_C16_0 += FeedAbsorbed_C16_0
                        _Total_FeedAbsorbed_C16_1 += FeedAbsorbed_C16_1
                        _Total_FeedAbsorbed_C18_0 += FeedAbsorbed_C18_0
                        _Total_FeedAbsorbed_C18_1_Trans += FeedAbsorbed_C18_1_Trans
                        _Total_FeedAbsorbed_C18_1_Cis += FeedAbsorbed_C18_1_Cis
                        _Total_FeedAbsorbed_C18_2 += FeedAbsorbed_C18_2
                        _Total_FeedAbsorbed_C18_3 += FeedAbsorbed_C18_3
                        _Total_FeedAbsorbed_Other += FeedAbsorbed_Other
                        _Total_FeedAbsorbed_FA += Total_FeedAbsorbed_FA

                        _Total_FFA_Absorbed_C12_0 += FFA_Absorbed_C12_0
                        _Total_FFA_Absorbed_C14_0 += FFA_Absorbed_C14_0
                        _Total_FFA_Absorbed_C16_0 += FFA_Absorbed_C16_0
                        _Total_FFA_Absorbed_C16_1 += FFA_Absorbed_C16_1
                        _Total_FFA_Absorbed_C18_0 += FFA_Absorbed_C18_0
                        _Total_FFA_Absorbed_C18_1_Trans += FFA_Absorbed_C18_1_Trans
                        _Total_FFA_Absorbed_C18_1_Cis += FFA_Absorbed_C18_1_Cis
                        _Total_FFA_Absorbed_C18_2 += FFA_Absorbed_C18_2
                        _Total_FFA_Absorbed_C18_3 += FFA_Absorbed_C18_3
                        _Total_FFA_Absorbed_Other += FFA_Absorbed_Other
                        _Total_FFA_Absorbed_FA += Total_FFA_Absorbed_FA

                        _Total_Absorbed_C12_0 += Absorbed_C12_0
                        _Total_Absorbed_C14_0 += Absorbed_C14_0
                        _Total_Absorbed_C16_0 += Absorbed_C16_0
                        _Total_Absorbed_C16_1 += Absorbed_C16_1
                        _Total_Absorbed_C18_0 += Absorbed_C18_0
                        _Total_Absorbed_C18_1_Trans += Absorbed_C18_1_Trans
                        _Total_Absorbed_C18_1_Cis += Absorbed_C18_1_Cis
                        _Total_Absorbed_C18_2 += Absorbed_C18_2
                        _Total_Absorbed_C18_3 += Absorbed_C18_3
                        _Total_Absorbed_Other += Absorbed_Other
                        _Total_Absorbed_FA += Total_Absorbed_FA

                        ' These two totals, divided by _TotalGlycerol and _TotalPigment, give the
                        ' glycerol and pigment apparent absorption.
                        _TotalGlycerol_Absorbed += Glycerol_Absorbed
                        _TotalPigment_Absorbed += Pigment_Absorbed

                        ' Per-feed entries mirror the ration totals above: the intact portion goes
                        ' here, and the combined flow goes to _Duodenal_* below.
                        _FeedDuodenal_C12_0(.ID) = FFA_C12_0
                        _FeedDuodenal_C14_0(.ID) = FFA_C14_0
                        _FeedDuodenal_C16_0(.ID) = FFA_C16_0
                        _FeedDuodenal_C16_1(.ID) = FFA_C16_1
                        _FeedDuodenal_C18_0(.ID) = FFA_C18_0
                        _FeedDuodenal_C18_1_Trans(.ID) = FFA_C18_1_Trans
                        _FeedDuodenal_C18_1_Cis(.ID) = FFA_C18_1_Cis
                        _FeedDuodenal_C18_2(.ID) = FFA_C18_2
                        _FeedDuodenal_C18_3(.ID) = FFA_C18_3
                        _FeedDuodenal_Other(.ID) = FFA_Other
                        _FeedDuodenal_TFA(.ID) = Total_FFA_Flow

                        ' _Duodenal_* hold the combined per-feed flow, feeding the
                        ' _Total_Duodenal_* totals one feed at a time.
                        _Duodenal_C12_0(.ID) = FeedDuodenal_C12_0
                        _Duodenal_C14_0(.ID) = FeedDuodenal_C14_0
                        _Duodenal_C16_0(.ID) = FeedDuodenal_C16_0
                        _Duodenal_C16_1(.ID) = FeedDuodenal_C16_1
                        _Duodenal_C18_0(.ID) = FeedDuodenal_C18_0
                        _Duodenal_C18_1_Trans(.ID) = FeedDuodenal_C18_1_Trans
                        _Duodenal_C18_1_Cis(.ID) = FeedDuodenal_C18_1_Cis
                        _Duodenal_C18_2(.ID) = FeedDuodenal_C18_2
                        _Duodenal_C18_3(.ID) = FeedDuodenal_C18_3
                        _Duodenal_Other(.ID) = FeedDuodenal_Other
                        _Duodenal_FA(.ID) = FeedDuodenal_TFA

                        ' Per-feed glycerol and pigment escape, which may be negative as noted
                        ' where they are computed.
                        _Glycerol(.ID) = Glycerol
                        _Pigment(.ID) = Pigment

                        ' Per-feed absorption is stored in three sets of tables, one for each
                        ' absorption total group: intact, free, and combined.
                        _FeedAbsorbed_C12_0(.ID) = FeedAbsorbed_C12_0
                        _FeedAbsorbed_C14_0(.ID) = FeedAbsorbed_C14_0
                        _FeedAbsorbed_C16_0(.ID) = FeedAbsorbed_C16_0
                        _FeedAbsorbed_C16_1(.ID) = FeedAbsorbed_C16_1
                        _FeedAbsorbed_C18_0(.ID) = FeedAbsorbed_C18_0
                        _FeedAbsorbed_C18_1_Trans(.ID) = FeedAbsorbed_C18_1_Trans
                        _FeedAbsorbed_C18_1_Cis(.ID) = FeedAbsorbed_C18_1_Cis
                        _FeedAbsorbed_C18_2(.ID) = FeedAbsorbed_C18_2
                        _FeedAbsorbed_C18_3(.ID) = FeedAbsorbed_C18_3
                        _FeedAbsorbed_Other(.ID) = FeedAbsorbed_Other
                        _FeedAbsorbed_FA(.ID) = Total_FeedAbsorbed_FA

                        _FFA_Absorbed_C12_0(.ID) = FFA_Absorbed_C12_0
                        _FFA_Absorbed_C14_0(.ID) = FFA_Absorbed_C14_0
                        _FFA_Absorbed_C16_0(.ID) = FFA_Absorbed_C16_0
                        _FFA_Absorbed_C16_1(.ID) = FFA_Absorbed_C16_1
                        _FFA_Absorbed_C18_0(.ID) = FFA_Absorbed_C18_0
                        _FFA_Absorbed_C18_1_Trans(.ID) = FFA_Absorbed_C18_1_Trans
                        _FFA_Absorbed_C18_1_Cis(.ID) = FFA_Absorbed_C18_1_Cis
                        _FFA_Absorbed_C18_2(.ID) = FFA_Absorbed_C18_2
                        _FFA_Absorbed_C18_3(.ID) = FFA_Absorbed_C18_3
                        _FFA_Absorbed_Other(.ID) = FFA_Absorbed_Other
                        _FFA_Absorbed_FA(.ID) = Total_FFA_Absorbed_FA

                        _Absorbed_C12_0(.ID) = Absorbed_C12_0
                        _Absorbed_C14_0(.ID) = Absorbed_C14_0
                        _Absorbed_C16_0(.ID) = Absorbed_C16_0
                        _Absorbed_C16_1(.ID) = Absorbed_C16_1
                        _Absorbed_C18_0(.ID) = Absorbed_C18_0
                        _Absorbed_C18_1_Trans(.ID) = Absorbed_C18_1_Trans
                        _Absorbed_C18_1_Cis(.ID) = Absorbed_C18_1_Cis
                        _Absorbed_C18_2(.ID) = Absorbed_C18_2
                        _Absorbed_C18_3(.ID) = Absorbed_C18_3
                        _Absorbed_Other(.ID) = Absorbed_Other
                        _Absorbed_FA(.ID) = Total_Absorbed_FA

                        _Glycerol_Absorbed(.ID) = Glycerol_Absorbed
                        _Pigment_Absorbed(.ID) = Pigment_Absorbed
                    End With

                Next
            End If
        End If

        'Calculates apparent absorption of individual fatty acids from individual and total feeds
        If _Total_Duodenal_C12_0 > 0 Then
            ' Apparent absorption is ration-wide: total absorbed divided by total duodenal flow
            ' for the acid, not an average of per-feed ratios. For example, 0.8 absorbed out of
            ' 1.0 gives 0.8. A zero or negative flow gives 0 rather than a division error.
            _Apparent_Absorption_C12_0 = _Total_Absorbed_C12_0 / _Total_Duodenal_C12_0
        Else
            _Apparent_Absorption_C12_0 = 0
        End If
        ' Each acid is guarded on its own. A ration with no C14:0 flow gets 0 for that acid while
        ' the others are still computed.
        If _Total_Duodenal_C14_0 > 0 Then
            _Apparent_Absorption_C14_0 = _Total_Absorbed_C14_0 / _Total_Duodenal_C14_0
        Else
            _Apparent_Absorption_C14_0 = 0
        End If
        If _Total_Duodenal_C16_0 > 0 Then
            _Apparent_Absorption_C16_0 = _Total_Absorbed_C16_0 / _Total_Duodenal_C16_0
        Else
            _Apparent_Absorption_C16_0 = 0
        End If
        If _Total_Duodenal_C16_1 > 0 Then
            _Apparent_Absorption_C16_1 = _Total_Absorbed_C16_1 / _Total_Duodenal_C16_1
        Else
            _Apparent_Absorption_C16_1 = 0
        End If
        If _Total_Duodenal_C18_0 > 0 Then
            _Apparent_Absorption_C18_0 = _Total_Absorbed_C18_0 / _Total_Duodenal_C18_0
        Else
            _Apparent_Absorption_C18_0 = 0
        End If
        If _Total_Duodenal_C18_1_Trans > 0 Then
            _Apparent_Absorption_C18_1_Trans = _Total_Absorbed_C18_1_Trans / _Total_Duodenal_C18_1_Trans
        Else
            _Apparent_Absorption_C18_1_Trans = 0
        End If
        If _Total_Duodenal_C18_1_Cis > 0 Then
            _Apparent_Absorption_C18_1_Cis = _Total_Absorbed_C18_1_Cis / _Total_Duodenal_C18_1_Cis
        Else
            _Apparent_Absorption_C18_1_Cis = 0
        End If
        If _Total_Duodenal_C18_2 > 0 Then
            _Apparent_Absorption_C18_2 = _Total_Absorbed_C18_2 / _Total_Duodenal_C18_2
        Else
            _Apparent_Absorption_C18_2 = 0
        End If
        If _Total_Duodenal_C18_3 > 0 Then
            _Apparent_Absorption_C18_3 = _Total_Absorbed_C18_3 / _Total_Duodenal_C18_3
        Else
            _Apparent_Absorption_C18_3 = 0
        End If
        If _Total_Duodenal_Other > 0 Then
            _Apparent_Absorption_Other = _Total_Absorbed_Other / _Total_Duodenal_Other
        Else
            _Apparent_Absorption_Other = 0
        End If
        'Calculates apparent absorption of total duodenal fatty acids and total duodenal glycerol
        If _Total_Duodenal_FA > 0 Then
            ' This is the ratio of the totals. It generally differs from a plain mean of the ten
            ' per-acid ratios.
            _Apparent_Absorption_FA = _Total_Absorbed_FA / _Total_Duodenal_FA
        Else
            _Apparent_Absorption_FA = 0
        End If
        ' Every feed's glycerol is multiplied by the same _ID_Glycerol. A positive _TotalGlycerol
        ' therefore gives _ID_Glycerol back as this ratio, up to Single rounding. A negative
        ' total, possible when degraded exceeds intake, gives 0.
        If _TotalGlycerol > 0 Then
            ' Glycerol and pigment absorption are computed the same way, each guarded against a
            ' non-positive total.
            _Apparent_Absorption_Glycerol = _TotalGlycerol_Absorbed / _TotalGlycerol
        Else
            _Apparent_Absorption_Glycerol = 0
        End If
        ' By the same reasoning, a positive _TotalPigment gives _ID_Pigment back as the ratio.
        If _TotalPigment > 0 Then
            _Apparent_Absorption_Pigment = _TotalPigment_Absorbed / _TotalPigment
        Else
            _Apparent_Absorption_Pigment = 0
        End If

        'Calculates duodenal flow of dietary components composing ether extract (fatty acids, glycerol, and pigment)
        'Excludes microbial and fecal endogenous ether extract

        _Total_EE_Flow = _Total_Duodenal_FA + _TotalGlycerol + _TotalPigment

        ' These ten shares of total duodenal fatty acid sum to 1 whenever the total is positive.
        ' Otherwise they are all 0.
        If _Total_Duodenal_FA > 0 Then
            ' For example, 0.5 of C12:0 in a total fatty acid flow of 2.0 gives a share of 0.25.
            _FA_Duodenal_Comp_C12_0 = _Total_Duodenal_C12_0 / _Total_Duodenal_FA
            _FA_Duodenal_Comp_C14_0 = _Total_Duodenal_C14_0 / _Total_Duodenal_FA
            _FA_Duodenal_Comp_C16_0 = _Total_Duodenal_C16_0 / _Total_Duodenal_FA
            _FA_Duodenal_Comp_C16_1 = _Total_Duodenal_C16_1 / _Total_Duodenal_FA
            _FA_Duodenal_Comp_C18_0 = _Total_Duodenal_C18_0 / _Total_Duodenal_FA
            _FA_Duodenal_Comp_C18_1_Trans = _Total_Duodenal_C18_1_Trans / _Total_Duodenal_FA
            _FA_Duodenal_Comp_C18_1_Cis = _Total_Duodenal_C18_1_Cis / _Total_Duodenal_FA
            _FA_Duodenal_Comp_C18_2 = _Total_Duodenal_C18_2 / _Total_Duodenal_FA
            _FA_Duodenal_Comp_C18_3 = _Total_Duodenal_C18_3 / _Total_Duodenal_FA
            _FA_Duodenal_Comp_Other = _Total_Duodenal_Other / _Total_Duodenal_FA
        Else
            _FA_Duodenal_Comp_C12_0 = 0
            _FA_Duodenal_Comp_C14_0 = 0
            _FA_Duodenal_Comp_C16_0 = 0
            _FA_Duodenal_Comp_C16_1 = 0
            _FA_Duodenal_Comp_C18_0 = 0
            _FA_Duodenal_Comp_C18_1_Trans = 0
            _FA_Duodenal_Comp_C18_1_Cis = 0
            _FA_Duodenal_Comp_C18_2 = 0
            _FA_Duodenal_Comp_C18_3 = 0
            _FA_Duodenal_Comp_Other = 0
        End If

        ' These shares are taken over fatty acids plus glycerol plus pigment, so the twelve values
        ' sum to 1 when the flow is positive.
        If _Total_EE_Flow > 0 Then
            ' For example, fatty acid 9, glycerol 0.6 and pigment 0.4 make a flow of 10. A C16:0
            ' total of 3 then gives 0.3, and glycerol gives 0.06.
            _EE_Duodenal_Comp_C12_0 = _Total_Duodenal_C12_0 / _Total_EE_Flow
            _EE_Duodenal_Comp_C14_0 = _Total_Duodenal_C14_0 / _Total_EE_Flow
            _EE_Duodenal_Comp_C16_0 = _Total_Duodenal_C16_0 / _Total_EE_Flow
            _EE_Duodenal_Comp_C16_1 = _Total_Duodenal_C16_1 / _Total_EE_Flow
            _EE_Duodenal_Comp_C18_0 = _Total_Duodenal_C18_0 / _Total_EE_Flow
            _EE_Duodenal_Comp_C18_1_Trans = _Total_Duodenal_C18_1_Trans / _Total_EE_Flow
            _EE_Duodenal_Comp_C18_1_Cis = _Total_Duodenal_C18_1_Cis / _Total_EE_Flow
            _EE_Duodenal_Comp_C18_2 = _Total_Duodenal_C18_2 / _Total_EE_Flow
            _EE_Duodenal_Comp_C18_3 = _Total_Duodenal_C18_3 / _Total_EE_Flow
            _EE_Duodenal_Comp_Other = _Total_Duodenal_Other / _Total_EE_Flow
            _EE_Duodenal_Comp_Glycerol = _TotalGlycerol / _Total_EE_Flow
            _EE_Duodenal_Comp_Pigment = _TotalPigment / _Total_EE_Flow
        Else
            _EE_Duodenal_Comp_C12_0 = 0
            _EE_Duodenal_Comp_C14_0 = 0
            _EE_Duodenal_Comp_C16_0 = 0
            _EE_Duodenal_Comp_C16_1 = 0
            _EE_Duodenal_Comp_C18_0 = 0
            _EE_Duodenal_Comp_C18_1_Trans = 0
            _EE_Duodenal_Comp_C18_1_Cis = 0
            _EE_Duodenal_Comp_C18_2 = 0
            _EE_Duodenal_Comp_C18_3 = 0
            _EE_Duodenal_Comp_Other = 0
            _EE_Duodenal_Comp_Glycerol = 0
            _EE_Duodenal_Comp_Pigment = 0
        End If

        ' Same shares without pigment in the denominator. These eleven are the ones used to split
        ' microbial ether extract below. With fatty acid 9 and glycerol 1, a C16:0 total of 3
        ' gives 0.3 and glycerol gives 0.1.
        If _Total_Duodenal_FA + _TotalGlycerol > 0 Then
            _EE_wo_Pigment_Duodenal_Comp_C12_0 = _Total_Duodenal_C12_0 / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_C14_0 = _Total_Duodenal_C14_0 / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_C16_0 = _Total_Duodenal_C16_0 / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_C16_1 = _Total_Duodenal_C16_1 / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_C18_0 = _Total_Duodenal_C18_0 / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans = _Total_Duodenal_C18_1_Trans / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis = _Total_Duodenal_C18_1_Cis / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_C18_2 = _Total_Duodenal_C18_2 / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_C18_3 = _Total_Duodenal_C18_3 / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_Other = _Total_Duodenal_Other / (_Total_Duodenal_FA + _TotalGlycerol)
            _EE_wo_Pigment_Duodenal_Comp_Glycerol = _TotalGlycerol / (_Total_Duodenal_FA + _TotalGlycerol)
        Else
            ' When this denominator is not positive, all eleven shares are 0. That zeroes every
            ' microbial breakdown flow and every microbial acid and glycerol absorption computed
            ' from them.
            _EE_wo_Pigment_Duodenal_Comp_C12_0 = 0
            _EE_wo_Pigment_Duodenal_Comp_C14_0 = 0
            _EE_wo_Pigment_Duodenal_Comp_C16_0 = 0
            _EE_wo_Pigment_Duodenal_Comp_C16_1 = 0
            _EE_wo_Pigment_Duodenal_Comp_C18_0 = 0
            _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans = 0
            _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis = 0
            _EE_wo_Pigment_Duodenal_Comp_C18_2 = 0
            _EE_wo_Pigment_Duodenal_Comp_C18_3 = 0
            _EE_wo_Pigment_Duodenal_Comp_Other = 0
            _EE_wo_Pigment_Duodenal_Comp_Glycerol = 0
        End If

        'Calculates absorption of dry matter, crude protein, carbohydrates, fat, glycerol, pigment

        _FC_Abs_TP = _FC_RE_TP * _FC_ID_TP
        ' Microbial absorption is the amount reaching the intestine times its digestibility,
        ' computed separately for the FC and NFC pools and then added.
        _NFC_Abs_TP = _NFC_RE_TP * _NFC_ID_TP
        ' For example, FC 0.4 at 0.9 gives 0.36, NFC 0.2 at 0.9 gives 0.18, and the microbial
        ' total is 0.54.
        _Micro_Abs_TP = _FC_Abs_TP + _NFC_Abs_TP

        ' Cell wall absorption pairs each pool's CW amount with that pool's CW digestibility.
        _FC_Abs_CW = _FC_RE_CW * _FC_ID_CW
        _NFC_Abs_CW = _NFC_RE_CW * _NFC_ID_CW
        _Micro_Abs_CW = _FC_Abs_CW + _NFC_Abs_CW

        ' The NA amounts are paired with the digestibility fields named _ID_BNA.
        _FC_Abs_NA = _FC_RE_NA * _FC_ID_BNA
        _NFC_Abs_NA = _NFC_RE_NA * _NFC_ID_BNA
        _Micro_Abs_NA = _FC_Abs_NA + _NFC_Abs_NA

        _FC_Abs_CHO = _FC_RE_CHO * _FC_ID_CHO
        _NFC_Abs_CHO = _NFC_RE_CHO * _NFC_ID_CHO
        _Micro_Abs_CHO = _FC_Abs_CHO + _NFC_Abs_CHO

        ' This ether extract absorption uses one fat digestibility per pool. The fat-model version
        ' further down instead sums per-acid and glycerol absorption. Both are kept, and
        ' _UseFatModel picks which one is published.
        _FC_Abs_EE_wo_FatModel = _FC_RE_EE * _FC_ID_Fat
        _NFC_Abs_EE_wo_FatModel = _NFC_RE_EE * _NFC_ID_Fat
        _Micro_Abs_EE_wo_FatModel = _FC_Abs_EE_wo_FatModel + _NFC_Abs_EE_wo_FatModel

        ' Per-pool microbial ash absorption. It is separate from _Micro_Digested_Ash later on,
        ' which applies _FC_ID_Ash to _Micro_RE_Ash.
        _FC_Abs_Ash = _FC_RE_Ash * _FC_ID_Ash
        _NFC_Abs_Ash = _NFC_RE_Ash * _NFC_ID_Ash
        _Micro_Abs_Ash = _FC_Abs_Ash + _NFC_Abs_Ash

        ' Microbial ether extract is split among the fatty acids and glycerol in the same
        ' proportions as the dietary duodenal flow, excluding pigment. If that dietary flow is
        ' zero, every share is 0 and so is every microbial breakdown flow.
        _FC_EE_Brk_Flow_C12_0 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C12_0
        ' For example, an _FC_RE_EE of 0.5 and a pigment-free C12:0 share of 0.3 give a breakdown
        ' flow of 0.15.
        _NFC_EE_Brk_Flow_C12_0 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C12_0
        ' Both pools use the same share, so the microbial flow also equals (_FC_RE_EE +
        ' _NFC_RE_EE) times that share.
        _Micro_EE_Brk_Flow_C12_0 = _FC_EE_Brk_Flow_C12_0 + _NFC_EE_Brk_Flow_C12_0

        _FC_EE_Brk_Flow_C14_0 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C14_0
        _NFC_EE_Brk_Flow_C14_0 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C14_0
        _Micro_EE_Brk_Flow_C14_0 = _FC_EE_Brk_Flow_C14_0 + _NFC_EE_Brk_Flow_C14_0

        _FC_EE_Brk_Flow_C16_0 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C16_0
        _NFC_EE_Brk_Flow_C16_0 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C16_0
        _Micro_EE_Brk_Flow_C16_0 = _FC_EE_Brk_Flow_C16_0 + _NFC_EE_Brk_Flow_C16_0

        _FC_EE_Brk_Flow_C16_1 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C16_1
        _NFC_EE_Brk_Flow_C16_1 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C16_1
        _Micro_EE_Brk_Flow_C16_1 = _FC_EE_Brk_Flow_C16_1 + _NFC_EE_Brk_Flow_C16_1

        _FC_EE_Brk_Flow_C18_0 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_0
        _NFC_EE_Brk_Flow_C18_0 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_0
        _Micro_EE_Brk_Flow_C18_0 = _FC_EE_Brk_Flow_C18_0 + _NFC_EE_Brk_Flow_C18_0

        _FC_EE_Brk_Flow_C18_1_Trans = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans
        _NFC_EE_Brk_Flow_C18_1_Trans = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans
        _Micro_EE_Brk_Flow_C18_1_Trans = _FC_EE_Brk_Flow_C18_1_Trans + _NFC_EE_Brk_Flow_C18_1_Trans

        _FC_EE_Brk_Flow_C18_1_Cis = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis
        _NFC_EE_Brk_Flow_C18_1_Cis = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis
        _Micro_EE_Brk_Flow_C18_1_Cis = _FC_EE_Brk_Flow_C18_1_Cis + _NFC_EE_Brk_Flow_C18_1_Cis

        _FC_EE_Brk_Flow_C18_2 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_2
        _NFC_EE_Brk_Flow_C18_2 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_2
        _Micro_EE_Brk_Flow_C18_2 = _FC_EE_Brk_Flow_C18_2 + _NFC_EE_Brk_Flow_C18_2

        _FC_EE_Brk_Flow_C18_3 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_3
        _NFC_EE_Brk_Flow_C18_3 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_3
        _Micro_EE_Brk_Flow_C18_3 = _FC_EE_Brk_Flow_C18_3 + _NFC_EE_Brk_Flow_C18_3

        _FC_EE_Brk_Flow_Other = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_Other
        _NFC_EE_Brk_Flow_Other = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_Other
        _Micro_EE_Brk_Flow_Other = _FC_EE_Brk_Flow_Other + _NFC_EE_Brk_Flow_Other

        ' Glycerol also gets a share of microbial ether extract, but pigment gets none. When
        ' _Total_Duodenal_FA + _TotalGlycerol is positive, the eleven breakdown flows add up to
        ' _FC_RE_EE plus _NFC_RE_EE.
        _FC_EE_Brk_Flow_Glycerol = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_Glycerol
        _NFC_EE_Brk_Flow_Glycerol = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_Glycerol
        _Micro_EE_Brk_Flow_Glycerol = _FC_EE_Brk_Flow_Glycerol + _NFC_EE_Brk_Flow_Glycerol

        ' Microbial absorption of each acid is its breakdown flow times the ration's apparent
        ' absorption for that acid. For example, 0.15 at 0.8 gives 0.12.
        _FC_Abs_C12_0 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C12_0 * _Apparent_Absorption_C12_0
        _NFC_Abs_C12_0 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C12_0 * _Apparent_Absorption_C12_0
        _Micro_Abs_C12_0 = _FC_Abs_C12_0 + _NFC_Abs_C12_0

        _FC_Abs_C14_0 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C14_0 * _Apparent_Absorption_C14_0
        _NFC_Abs_C14_0 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C14_0 * _Apparent_Absorption_C14_0
        _Micro_Abs_C14_0 = _FC_Abs_C14_0 + _NFC_Abs_C14_0

        _FC_Abs_C16_0 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C16_0 * _Apparent_Absorption_C16_0
        _NFC_Abs_C16_0 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C16_0 * _Apparent_Absorption_C16_0
        _Micro_Abs_C16_0 = _FC_Abs_C16_0 + _NFC_Abs_C16_0

        _FC_Abs_C16_1 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C16_1 * _Apparent_Absorption_C16_1
        _NFC_Abs_C16_1 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C16_1 * _Apparent_Absorption_C16_1
        _Micro_Abs_C16_1 = _FC_Abs_C16_1 + _NFC_Abs_C16_1

        _FC_Abs_C18_0 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_0 * _Apparent_Absorption_C18_0
        _NFC_Abs_C18_0 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_0 * _Apparent_Absorption_C18_0
        _Micro_Abs_C18_0 = _FC_Abs_C18_0 + _NFC_Abs_C18_0

        _FC_Abs_C18_1_Trans = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans * _Apparent_Absorption_C18_1_Trans
        _NFC_Abs_C18_1_Trans = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans * _Apparent_Absorption_C18_1_Trans
        _Micro_Abs_C18_1_Trans = _FC_Abs_C18_1_Trans + _NFC_Abs_C18_1_Trans

        _FC_Abs_C18_1_Cis = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis * _Apparent_Absorption_C18_1_Cis
        _NFC_Abs_C18_1_Cis = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis * _Apparent_Absorption_C18_1_Cis
        _Micro_Abs_C18_1_Cis = _FC_Abs_C18_1_Cis + _NFC_Abs_C18_1_Cis

        _FC_Abs_C18_2 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_2 * _Apparent_Absorption_C18_2
        _NFC_Abs_C18_2 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_2 * _Apparent_Absorption_C18_2
        _Micro_Abs_C18_2 = _FC_Abs_C18_2 + _NFC_Abs_C18_2

        _FC_Abs_C18_3 = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_3 * _Apparent_Absorption_C18_3
        _NFC_Abs_C18_3 = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_C18_3 * _Apparent_Absorption_C18_3
        _Micro_Abs_C18_3 = _FC_Abs_C18_3 + _NFC_Abs_C18_3

        _FC_Abs_Other = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_Other * _Apparent_Absorption_Other
        _NFC_Abs_Other = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_Other * _Apparent_Absorption_Other
        _Micro_Abs_Other = _FC_Abs_Other + _NFC_Abs_Other

        ' Glycerol uses _Apparent_Absorption_Glycerol, which equals _ID_Glycerol whenever total
        ' glycerol is positive.
        _FC_Abs_Glycerol = _FC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_Glycerol * _Apparent_Absorption_Glycerol
        _NFC_Abs_Glycerol = _NFC_RE_EE * _EE_wo_Pigment_Duodenal_Comp_Glycerol * _Apparent_Absorption_Glycerol
        _Micro_Abs_Glycerol = _FC_Abs_Glycerol + _NFC_Abs_Glycerol

        ' The fat-model ether extract absorption is the sum of the eleven per-pool parts. It has
        ' no pigment term, because microbial ether extract was split without pigment.
        _FC_Abs_EE_w_FatModel = _FC_Abs_C12_0 + _FC_Abs_C14_0 + _FC_Abs_C16_0 + _FC_Abs_C16_1 + _FC_Abs_C18_0 _
         + _FC_Abs_C18_1_Trans + _FC_Abs_C18_1_Cis + _FC_Abs_C18_2 + _FC_Abs_C18_3 + _FC_Abs_Other + _FC_Abs_Glycerol

        _NFC_Abs_EE_w_FatModel = _NFC_Abs_C12_0 + _NFC_Abs_C14_0 + _NFC_Abs_C16_0 + _NFC_Abs_C16_1 + _NFC_Abs_C18_0 _
         + _NFC_Abs_C18_1_Trans + _NFC_Abs_C18_1_Cis + _NFC_Abs_C18_2 + _NFC_Abs_C18_3 + _NFC_Abs_Other + _NFC_Abs_Glycerol

        ' The microbial total adds the FC and NFC fat-model sums, just as the non-fat-model total
        ' does.
        _Micro_Abs_EE_w_FatModel = _FC_Abs_EE_w_FatModel + _NFC_Abs_EE_w_FatModel

        ' Both variants are always computed. This flag only selects which one is published as
        ' _FC_Abs_EE, _NFC_Abs_EE and _Micro_Abs_EE.
        If _UseFatModel = True Then
            _FC_Abs_EE = _FC_Abs_EE_w_FatModel
            _NFC_Abs_EE = _NFC_Abs_EE_w_FatModel
            _Micro_Abs_EE = _Micro_Abs_EE_w_FatModel
        Else
            _FC_Abs_EE = _FC_Abs_EE_wo_FatModel
            _NFC_Abs_EE = _NFC_Abs_EE_wo_FatModel
            _Micro_Abs_EE = _Micro_Abs_EE_wo_FatModel
        End If

        'Calculates duodenal flow and absorption of total duodenal fatty acids, total glycerol, and total pigment

        _C12_0_Flow = _Total_Duodenal_C12_0 - _Micro_EE_Brk_Flow_C12_0
        ' Absorption subtracts the microbial absorption from the dietary total, as the flow line
        ' above subtracts the breakdown flow. For example, a flow of 3.0 − 0.15 gives 2.85, and an
        ' absorbed 2.4 − 0.12 gives 2.28.
        _C12_0_Abs = _Total_Absorbed_C12_0 - _Micro_Abs_C12_0

        _C14_0_Flow = _Total_Duodenal_C14_0 - _Micro_EE_Brk_Flow_C14_0
        _C14_0_Abs = _Total_Absorbed_C14_0 - _Micro_Abs_C14_0

        _C16_0_Flow = _Total_Duodenal_C16_0 - _Micro_EE_Brk_Flow_C16_0
        _C16_0_Abs = _Total_Absorbed_C16_0 - _Micro_Abs_C16_0

        _C16_1_Flow = _Total_Duodenal_C16_1 - _Micro_EE_Brk_Flow_C16_1
        _C16_1_Abs = _Total_Absorbed_C16_1 - _Micro_Abs_C16_1

        _C18_0_Flow = _Total_Duodenal_C18_0 - _Micro_EE_Brk_Flow_C18_0
        _C18_0_Abs = _Total_Absorbed_C18_0 - _Micro_Abs_C18_0

        _C18_1_Trans_Flow = _Total_Duodenal_C18_1_Trans - _Micro_EE_Brk_Flow_C18_1_Trans
        _C18_1_Trans_Abs = _Total_Absorbed_C18_1_Trans - _Micro_Abs_C18_1_Trans

        _C18_1_Cis_Flow = _Total_Duodenal_C18_1_Cis - _Micro_EE_Brk_Flow_C18_1_Cis
        _C18_1_Cis_Abs = _Total_Absorbed_C18_1_Cis - _Micro_Abs_C18_1_Cis

        _C18_2_Flow = _Total_Duodenal_C18_2 - _Micro_EE_Brk_Flow_C18_2
        _C18_2_Abs = _Total_Absorbed_C18_2 - _Micro_Abs_C18_2

        _C18_3_Flow = _Total_Duodenal_C18_3 - _Micro_EE_Brk_Flow_C18_3
        _C18_3_Abs = _Total_Absorbed_C18_3 - _Micro_Abs_C18_3

        _C_Other_Flow = _Total_Duodenal_Other - _Micro_EE_Brk_Flow_Other
        _C_Other_Abs = _Total_Absorbed_Other - _Micro_Abs_Other

        ' Glycerol follows the same subtraction, using its own breakdown flow and microbial
        ' absorption.
        _Glycerol_Flow = _TotalGlycerol - _Micro_EE_Brk_Flow_Glycerol
        _Glycerol_Abs = _TotalGlycerol_Absorbed - _Micro_Abs_Glycerol

        ' Pigment has no microbial share, so its flow and absorption are the dietary totals
        ' unchanged, clamped below like the rest.
        _Pigment_Flow = _TotalPigment
        _Pigment_Abs = _TotalPigment_Absorbed

        ' Flows and absorbed amounts are never reported below zero.
        _C12_0_Flow = Math.Max(_C12_0_Flow, 0)
        ' A negative difference, for instance 0.1 minus 0.15, is reported as 0 rather than −0.05.
        _C14_0_Flow = Math.Max(_C14_0_Flow, 0)
        _C16_0_Flow = Math.Max(_C16_0_Flow, 0)
        _C16_1_Flow = Math.Max(_C16_1_Flow, 0)
        _C18_0_Flow = Math.Max(_C18_0_Flow, 0)
        _C18_1_Trans_Flow = Math.Max(_C18_1_Trans_Flow, 0)
        _C18_1_Cis_Flow = Math.Max(_C18_1_Cis_Flow, 0)
        _C18_2_Flow = Math.Max(_C18_2_Flow, 0)
        _C18_3_Flow = Math.Max(_C18_3_Flow, 0)
        _C_Other_Flow = Math.Max(_C_Other_Flow, 0)
        _Glycerol_Flow = Math.Max(_Glycerol_Flow, 0)
        _Pigment_Flow = Math.Max(_Pigment_Flow, 0)

        ' Absorbed values are clamped independently of the flows, each against zero only.
        _C12_0_Abs = Math.Max(_C12_0_Abs, 0)
        _C14_0_Abs = Math.Max(_C14_0_Abs, 0)
        _C16_0_Abs = Math.Max(_C16_0_Abs, 0)
        _C16_1_Abs = Math.Max(_C16_1_Abs, 0)
        _C18_0_Abs = Math.Max(_C18_0_Abs, 0)
        _C18_1_Trans_Abs = Math.Max(_C18_1_Trans_Abs, 0)
        _C18_1_Cis_Abs = Math.Max(_C18_1_Cis_Abs, 0)
        _C18_2_Abs = Math.Max(_C18_2_Abs, 0)
        _C18_3_Abs = Math.Max(_C18_3_Abs, 0)
        _C_Other_Abs = Math.Max(_C_Other_Abs, 0)
        _Glycerol_Abs = Math.Max(_Glycerol_Abs, 0)
        _Pigment_Abs = Math.Max(_Pigment_Abs, 0)

        'Calculates bacterial and available feed ash flows and absorption
        _Total_Bact_Ash = _Micro_RE_Ash

        ' When the flag is set, microbial ash is subtracted from feed ash before digestibility is
        ' applied. This subtraction is not clamped, so microbial ash larger than feed ash gives a
        ' negative available amount.
        If _UseBactAshAdjust = True Then
            _Feed_Available_Ash = Total_Feed_Ash_wo_CLFs - _Micro_RE_Ash
        Else
            ' Without the adjustment, all feed ash counts as available.
            _Feed_Available_Ash = Total_Feed_Ash_wo_CLFs
        End If

        ' _Feed_ID_Ash is applied as a fraction.
        _Feed_Digested_Ash = _Feed_ID_Ash * _Feed_Available_Ash
        ' _FC_ID_Ash is used for the whole of _Micro_RE_Ash, both FC and NFC.
        _Micro_Digested_Ash = _FC_ID_Ash * _Micro_RE_Ash

        'Calculates amino acids
        'Bacterial

        Dim AA As Integer
        ' Slot order is fixed throughout, as the feed loops below show: 0 Met, 1 Lys, 2 Arg, 3
        ' Thr, 4 Leu, 5 Ile, 6 Val, 7 His, 8 Phe, 9 Trp. The composition arrays are indexed the
        ' same way.
        For AA = 0 To 9
            ' With the flag set, one average bacterial composition serves both the cell wall and
            ' non-cell-wall flows. Otherwise each has its own composition array.
            If _UseAvgBactAAComp = True Then
                ' Cell wall amino acid flow is based on _Micro_RE_CW and non-cell-wall flow on
                ' _Micro_RE_TP, with compositions used as fractions. For example, 1.5 at 0.02
                ' gives 0.03.
                _AA_CW_Flow(AA) = _Micro_RE_CW * _AA_Avg_Bact_Comp(AA)
                _AA_NCW_Flow(AA) = _Micro_RE_TP * _AA_Avg_Bact_Comp(AA)
            Else
                _AA_CW_Flow(AA) = _Micro_RE_CW * _AA_CW_Comp(AA)
                _AA_NCW_Flow(AA) = _Micro_RE_TP * _AA_NCW_Comp(AA)
            End If
            ' Bacterial flow per slot is the CW and NCW parts added.
            _AA_Bact_Flow(AA) = _AA_CW_Flow(AA) + _AA_NCW_Flow(AA)
        Next

        'Feed
        For AA = 0 To 9

            ' The feed accumulators are zeroed because the feed loops add into them, and a second
            ' Evaluate would otherwise double them. _AA_Abs starts at zero here as well and is
            ' overwritten at the end.
            _AA_Feed_Flow(AA) = 0

            _AA_Feed_Abs(AA) = 0

            _AA_Abs(AA) = 0
        Next

        ' Scratch value, reassigned for each feed.
        Dim TrueProteinFlow As Single

        ' With no feeds, _AA_Feed_Flow keeps the zeros set above, and duodenal amino acid flow
        ' comes from bacteria alone.
        If Not IsNothing(_Feeds) Then
            If _Feeds.Count > 0 Then

                For Each TempFeed In _Feeds
                    ' Holds the feed ID used as the key for the per-feed amino acid tables.
                    Dim TempFeedName As String
                    ' The same feed ID keys these amino acid tables and the rumen-undegraded
                    ' tables.
                    TempFeedName = TempFeed.ID
                    ' True protein flow is the rumen-undegraded B1, B2, B3 and C fractions;
                    ' fraction A is left out. Amino acid contents are percentages of that flow.
                    ' For example, a flow of 2.0 with Met at 2 gives 0.04.
                    TrueProteinFlow = _RUPB1(TempFeedName) + _RUPB2(TempFeedName) + _RUPB3(TempFeedName) + _RUPC(TempFeedName)
                    ' Per-feed amino acid flows go into tables emptied by ClearHashtables, then
                    ' each is added into its _AA_Feed_Flow slot.
                    _Feed_MET_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Met / 100)
                    _Feed_LYS_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Lys / 100)
                    _Feed_ARG_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Arg / 100)
                    _Feed_THR_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Thr / 100)
                    _Feed_LEU_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Leu / 100)
                    _Feed_ILE_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Ile / 100)
                    _Feed_VAL_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Val / 100)
                    _Feed_HIS_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.His / 100)
                    _Feed_PHE_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Phe / 100)
                    _Feed_TRP_Flow(TempFeedName) = TrueProteinFlow * (TempFeed.Trp / 100)

                    ' Met goes into slot 0 through Trp into slot 9, the order the bacterial arrays
                    ' use.
                    _AA_Feed_Flow(0) += _Feed_MET_Flow(TempFeedName)
                    _AA_Feed_Flow(1) += _Feed_LYS_Flow(TempFeedName)
                    _AA_Feed_Flow(2) += _Feed_ARG_Flow(TempFeedName)
                    _AA_Feed_Flow(3) += _Feed_THR_Flow(TempFeedName)
                    _AA_Feed_Flow(4) += _Feed_LEU_Flow(TempFeedName)
                    _AA_Feed_Flow(5) += _Feed_ILE_Flow(TempFeedName)
                    _AA_Feed_Flow(6) += _Feed_VAL_Flow(TempFeedName)
                    _AA_Feed_Flow(7) += _Feed_HIS_Flow(TempFeedName)
                    _AA_Feed_Flow(8) += _Feed_PHE_Flow(TempFeedName)
                    _AA_Feed_Flow(9) += _Feed_TRP_Flow(TempFeedName)
                Next
            End If
        End If

        ' Reset because it is summed with += below.
        _AA_Total_Flow = 0

        ' Runs after both the bacterial flows and the feed flows are complete, since each slot
        ' adds the two.
        For AA = 0 To 9
            ' Duodenal flow of each amino acid is the bacterial part plus the sum over all feeds.
            _AA_Flow(AA) = _AA_Bact_Flow(AA) + _AA_Feed_Flow(AA)
            _AA_Total_Flow += _AA_Flow(AA)
        Next

        ' Bacterial absorption reads the CW and NCW flows set in the first amino acid loop, so
        ' that loop must run first.
        For AA = 0 To 9
            ' One cell wall digestibility and one non-cell-wall digestibility apply to all ten
            ' amino acids alike.
            _AA_CW_Abs(AA) = _AA_CW_Digestibility * _AA_CW_Flow(AA)
            _AA_NCW_Abs(AA) = _AA_NCW_Digestibility * _AA_NCW_Flow(AA)
            ' Bacterial absorption per slot is the CW and NCW parts added.
            _AA_Bact_Abs(AA) = _AA_CW_Abs(AA) + _AA_NCW_Abs(AA)
        Next

        ' Scratch value, reassigned for each feed.
        Dim TrueProteinAbs As Single

        If Not IsNothing(_Feeds) Then
            If _Feeds.Count > 0 Then

                For Each TempFeed In _Feeds
                    Dim TempFeedName As String
                    TempFeedName = TempFeed.ID
                    ' Absorbed true protein weights B1, B2 and B3 by their own digestibility
                    ' percentages. Fraction C, part of the flow sum above, has no term here. For
                    ' example, B1 1.0 at 100, B2 0.6 at 80 and B3 0.4 at 50 give 1.68.
                    TrueProteinAbs = _RUPB1(TempFeedName) * (TempFeed.Prot_B1_ID / 100) + _RUPB2(TempFeedName) * (TempFeed.Prot_B2_ID / 100) + _RUPB3(TempFeedName) * (TempFeed.Prot_B3_ID / 100)

                    ' Continuing the example, Met at 2 percent gives 0.0336 absorbed for that
                    ' feed.
                    _Feed_MET_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Met / 100)
                    _Feed_LYS_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Lys / 100)
                    _Feed_ARG_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Arg / 100)
                    _Feed_THR_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Thr / 100)
                    _Feed_LEU_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Leu / 100)
                    _Feed_ILE_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Ile / 100)
                    _Feed_VAL_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Val / 100)
                    _Feed_HIS_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.His / 100)
                    _Feed_PHE_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Phe / 100)
                    _Feed_TRP_Abs(TempFeedName) = TrueProteinAbs * (TempFeed.Trp / 100)

                    ' Added into the same slot order as the feed flows.
                    _AA_Feed_Abs(0) += _Feed_MET_Abs(TempFeedName)
                    _AA_Feed_Abs(1) += _Feed_LYS_Abs(TempFeedName)
                    _AA_Feed_Abs(2) += _Feed_ARG_Abs(TempFeedName)
                    _AA_Feed_Abs(3) += _Feed_THR_Abs(TempFeedName)
                    _AA_Feed_Abs(4) += _Feed_LEU_Abs(TempFeedName)
                    _AA_Feed_Abs(5) += _Feed_ILE_Abs(TempFeedName)
                    _AA_Feed_Abs(6) += _Feed_VAL_Abs(TempFeedName)
                    _AA_Feed_Abs(7) += _Feed_HIS_Abs(TempFeedName)
                    _AA_Feed_Abs(8) += _Feed_PHE_Abs(TempFeedName)
                    _AA_Feed_Abs(9) += _Feed_TRP_Abs(TempFeedName)
                Next
            End If
        End If

        ' Reset because it is summed with += below.
        _AA_Total_Abs = 0

        ' Runs after both the bacterial and the feed absorption are complete.
        For AA = 0 To 9
            ' Each absorbed amino acid combines the bacterial and feed amounts. The total is the
            ' sum across all ten.
            _AA_Abs(AA) = _AA_Bact_Abs(AA) + _AA_Feed_Abs(AA)
            _AA_Total_Abs += _AA_Abs(AA)
        Next
    End Sub

    ''' <summary>
    ''' Empties the per-feed tables that Evaluate fills, so a feed no longer in the ration leaves
    ''' no entry behind.
    ''' </summary>
    Public Sub ClearHashtables()
        ' Only per-feed output tables are cleared. Input tables such as _RUCA1, _FAI_* and
        ' _FFA_Duodenal_*, and every ration total, are left alone. Called by itself, it leaves the
        ' totals from the last Evaluate in place while the per-feed tables are empty.
        _Absorbed_C12_0.Clear()
        _Absorbed_C14_0.Clear()
        _Absorbed_C16_0.Clear()
        _Absorbed_C16_1.Clear()
        _Absorbed_C18_0.Clear()
        _Absorbed_C18_1_Cis.Clear()
        _Absorbed_C18_1_Trans.Clear()
        _Absorbed_C18_2.Clear()
        _Absorbed_C18_3.Clear()
        _Absorbed_FA.Clear()
        _Absorbed_Other.Clear()
        _Duodenal_C12_0.Clear()
        _Duodenal_C14_0.Clear()
        _Duodenal_C16_0.Clear()
        _Duodenal_C16_1.Clear()
        _Duodenal_C18_0.Clear()
        _Duodenal_C18_1_Cis.Clear()
        _Duodenal_C18_1_Trans.Clear()
        _Duodenal_C18_2.Clear()
        _Duodenal_C18_3.Clear()
        _Duodenal_FA.Clear()
        _Duodenal_Other.Clear()
        ' The ether extract escape and absorbed tables from the second feed pass.
        _EE_Absorbed.Clear()
        _EE_Escape.Clear()
        _FFA_Absorbed_C12_0.Clear()
        _FFA_Absorbed_C14_0.Clear()
        _FFA_Absorbed_C16_0.Clear()
        _FFA_Absorbed_C16_1.Clear()
        _FFA_Absorbed_C18_0.Clear()
        _FFA_Absorbed_C18_1_Cis.Clear()
        _FFA_Absorbed_C18_1_Trans.Clear()
        _FFA_Absorbed_C18_2.Clear()
        _FFA_Absorbed_C18_3.Clear()
        _FFA_Absorbed_FA.Clear()
        _FFA_Absorbed_Other.Clear()
        ' The digested carbohydrate, protein and ash tables from the first feed pass.
        _FID_Ash.Clear()
        _FID_RUCA1.Clear()
        _FID_RUCA2.Clear()
        _FID_RUCA3.Clear()
        _FID_RUCA4.Clear()
        _FID_RUCB1.Clear()
        _FID_RUCB2.Clear()
        _FID_RUCB3.Clear()
        _FID_RUCC.Clear()
        _FID_RUPA.Clear()
        _FID_RUPB1.Clear()
        _FID_RUPB2.Clear()
        _FID_RUPB3.Clear()
        _FID_RUPC.Clear()
        ' The intact-portion absorption and intact-portion duodenal tables from the fatty acid
        ' pass.
        _FeedAbsorbed_C12_0.Clear()
        _FeedAbsorbed_C14_0.Clear()
        _FeedAbsorbed_C16_0.Clear()
        _FeedAbsorbed_C16_1.Clear()
        _FeedAbsorbed_C18_0.Clear()
        _FeedAbsorbed_C18_1_Cis.Clear()
        _FeedAbsorbed_C18_1_Trans.Clear()
        _FeedAbsorbed_C18_2.Clear()
        _FeedAbsorbed_C18_3.Clear()
        _FeedAbsorbed_FA.Clear()
        _FeedAbsorbed_Other.Clear()
        _FeedDuodenal_C12_0.Clear()
        _FeedDuodenal_C14_0.Clear()
        _FeedDuodenal_C16_0.Clear()
        _FeedDuodenal_C16_1.Clear()
        _FeedDuodenal_C18_0.Clear()
        _FeedDuodenal_C18_1_Cis.Clear()
        _FeedDuodenal_C18_1_Trans.Clear()
        _FeedDuodenal_C18_2.Clear()
        _FeedDuodenal_C18_3.Clear()
        _FeedDuodenal_Other.Clear()
        _FeedDuodenal_TFA.Clear()
        ' The amino acid tables, one flow and one absorbed table for each of the ten acids.
        _Feed_ARG_Abs.Clear()
        _Feed_ARG_Flow.Clear()
        _Feed_HIS_Abs.Clear()
        _Feed_HIS_Flow.Clear()
        _Feed_ILE_Abs.Clear()
        _Feed_ILE_Flow.Clear()
        _Feed_LEU_Abs.Clear()
        _Feed_LEU_Flow.Clear()
        _Feed_LYS_Abs.Clear()
        _Feed_LYS_Flow.Clear()
        _Feed_MET_Abs.Clear()
        _Feed_MET_Flow.Clear()
        _Feed_PHE_Abs.Clear()
        _Feed_PHE_Flow.Clear()
        _Feed_THR_Abs.Clear()
        _Feed_THR_Flow.Clear()
        _Feed_TRP_Abs.Clear()
        _Feed_TRP_Flow.Clear()
        _Feed_VAL_Abs.Clear()
        _Feed_VAL_Flow.Clear()
        ' The per-feed glycerol and pigment escape and absorbed tables.
        _Glycerol.Clear()
        _Glycerol_Absorbed.Clear()
        _Pigment.Clear()
        _Pigment_Absorbed.Clear()
    End Sub

End Class
