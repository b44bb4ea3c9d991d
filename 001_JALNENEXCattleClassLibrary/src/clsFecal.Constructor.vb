Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Partial Public Class clsFecal

    ''' <summary>
    ''' Pipeline flows and absorption class constructor.
    ''' </summary>
    ''' <param name="Feeds">Dictionary of online feed classes.</param>
    ''' <param name="UseFatModel">Indicates whether the fat model is being used.</param>
    ''' <param name="TotalDMFed">Total DM fed kg\day.</param>
    ''' <param name="Total_FID_RUCA1">Total fat insoluble dry matter for rumen undegraded common fraction A1, kg.</param>
    ''' <param name="Total_FID_RUCA2">Total fat insoluble dry matter for rumen undegraded common fraction A2, kg.</param>
    ''' <param name="Total_FID_RUCA3">Total fat insoluble dry matter for rumen undegraded common fraction A3, kg.</param>
    ''' <param name="Total_FID_RUCA4">Total fat insoluble dry matter for rumen undegraded common fraction A4, kg.</param>
    ''' <param name="Total_FID_RUCB1">Total fat insoluble dry matter for rumen undegraded common fraction B1, kg.</param>
    ''' <param name="Total_FID_RUCB2">Total fat insoluble dry matter for rumen undegraded common fraction B2, kg.</param>
    ''' <param name="Total_FID_RUCB3">Total fat insoluble dry matter for rumen undegraded common fraction B3, kg.</param>
    ''' <param name="Total_FID_RUCC">Total fat insoluble dry matter for rumen undegraded common fraction C, kg.</param>
    ''' <param name="Total_FID_RUPA">Total fat insoluble dry matter for rumen undegraded protein fraction A, kg.</param>
    ''' <param name="Total_FID_RUPB1">Total fat insoluble dry matter for rumen undegraded protein fraction B1, kg.</param>
    ''' <param name="Total_FID_RUPB2">Total fat insoluble dry matter for rumen undegraded protein fraction B2, kg.</param>
    ''' <param name="Total_FID_RUPB3">Total fat insoluble dry matter for rumen undegraded protein fraction B3, kg.</param>
    ''' <param name="Total_FID_RUPC">Total fat insoluble dry matter for rumen undegraded protein fraction C, kg.</param>
    ''' <param name="Total_FID_Ash">Total fat insoluble dry matter for ash, kg.</param>
    ''' <param name="FC_RE_TP">Rumen escape of true protein from fibrous carbohydrates, kg.</param>
    ''' <param name="FC_RE_CW">Rumen escape of cell wall from fibrous carbohydrates, kg.</param>
    ''' <param name="FC_RE_NA">Rumen escape of nonammonia per kg of fibrous carbohydrates, kg.</param>
    ''' <param name="FC_RE_CHO">Rumen escape of carbohydrates per kg of fibrous carbohydrates, kg.</param>
    ''' <param name="FC_RE_EE">Rumen escape of ether extract through reordering fibrous carbohydrates, kg.</param>
    ''' <param name="FC_RE_Ash">Ash escape without digestion through rumen, kg.</param>
    ''' <param name="NFC_RE_TP">Rumen escape of true protein from nonfibrous carbohydrates, kg.</param>
    ''' <param name="NFC_RE_CW">Rumen escape of cell wall from nonfibrous carbohydrates, kg.</param>
    ''' <param name="NFC_RE_NA">Rumen escape of nonammonia per kg of nonfibrous carbohydrates, kg.</param>
    ''' <param name="NFC_RE_CHO">Rumen escape of carbohydrates per kg of nonfibrous carbohydrates, kg.</param>
    ''' <param name="NFC_RE_EE">Rumen escape of ether extract through reordering nonfibrous carbohydrates, kg.</param>
    ''' <param name="NFC_RE_Ash">Ash reorder from microbial ash through rumen, kg.</param>
    ''' <param name="FC_Abs_TP">Absorption of true protein from fibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="FC_Abs_CW">Absorption of cell wall from fibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="FC_Abs_NA">Absorption of nonammonia per kg of fibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="FC_Abs_CHO">Absorption of carbohydrates per kg of fibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="FC_Abs_EE">Absorption of ether extract from fibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="FC_Abs_Ash">Absorption of available ash from fibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="NFC_Abs_TP">Absorption of true protein from nonfibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="NFC_Abs_CW">Absorption of cell wall from nonfibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="NFC_Abs_NA">Absorption of nonammonia per kg of nonfibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="NFC_Abs_CHO">Absorption of carbohydrates per kg of nonfibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="NFC_Abs_EE">Absorption of ether extract from nonfibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="NFC_Abs_Ash">Absorption of available ash from nonfibrous carbohydrates escaped the rumen, kg.</param>
    ''' <param name="Micro_RE_EE">Rumen enter of Ether extract from microbes digested in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_EE_wo_FatModel">Absorption of Ether extract from microbial fatty acids digested in the small intestine without fat modeling, kg.</param>
    ''' <param name="Total_Bact_Ash">Total bacterial ash, kg.</param>
    ''' <param name="Feed_Available_Ash">Available dietary ash, kg.</param>
    ''' <param name="Feed_Digested_Ash">Digested dietary ash, kg.</param>
    ''' <param name="Micro_Digested_Ash">Digested microbial ash, kg.</param>
    ''' <param name="C12_0_Flow">Amount of C12_0 leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C14_0_Flow">Amount of C14_0 leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C16_0_Flow">Amount of C16_0 leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C16_1_Flow">Amount of C16_1 leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C18_0_Flow">Amount of C18_0 leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C18_1_Trans_Flow">Amount of C18_1_Trans leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C18_1_Cis_Flow">Amount of C18_1_Cis leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C18_2_Flow">Amount of C18_2 leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C18_3_Flow">Amount of C18_3 leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C_Other_Flow">Amount of Other FA leaving the rumen for the small intestine, kg.</param>
    ''' <param name="Glycerol_Flow">Amount of glycerol leaving the rumen for the small intestine, kg.</param>
    ''' <param name="Pigment_Flow">Amount of pigment leaving the rumen for the small intestine, kg.</param>
    ''' <param name="C12_0_Abs">Amount of C12_0 absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C14_0_Abs">Amount of C14_0 absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C16_0_Abs">Amount of C16_0 absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C16_1_Abs">Amount of C16_1 absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C18_0_Abs">Amount of C18_0 absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C18_1_Trans_Abs">Amount of C18_1_Trans absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C18_1_Cis_Abs">Amount of C18_1_Cis absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C18_2_Abs">Amount of C18_2 absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C18_3_Abs">Amount of C18_3 absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="C_Other_Abs">Amount of Other FA absorption in the small intestine from feed fatty acids, kg.</param>
    ''' <param name="Glycerol_Abs">Amount of glycerol absorbed in the small intestine from feed triglyceride, kg.</param>
    ''' <param name="Pigment_Abs">Amount of pigment absorption in the small intestine from feed, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C12_0">Amount of microbial C12_0 digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C14_0">Amount of microbial C14_0 digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C16_0">Amount of microbial C16_0 digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C16_1">Amount of microbial C16_1 digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C18_0">Amount of microbial C18_0 digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C18_1_Trans">Amount of microbial C18_1_Trans digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C18_1_Cis">Amount of microbial C18_1_Cis digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C18_2">Amount of microbial C18_2 digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_C18_3">Amount of microbial C18_3 digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_Other">Amount of microbial Other fattyacid digested in the small intestine, kg.</param>
    ''' <param name="Micro_EE_Brk_Flow_Glycerol">Amount of microbial glycerol digested in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C12_0">Amount of microbial C12_0 absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C14_0">Amount of microbial C14_0 absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C16_0">Amount of microbial C16_0 absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C16_1">Amount of microbial C16_1 absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C18_0">Amount of microbial C18_0 absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C18_1_Trans">Amount of microbial C18_1_Trans absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C18_1_Cis">Amount of microbial C18_1_Cis absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C18_2">Amount of microbial C18_2 absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_C18_3">Amount of microbial C18_3 absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_Other">Amount of microbial Other fattyacid absorption in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_Glycerol">Amount of microbial glycerol absorption in the small intestine, kg.</param>
    ''' <param name="Total_EE_Absorbed">Total Ether extract absorbed from feed and microbial fatty acids, kg.</param>
    ''' <param name="Micro_Abs_TP">Absorption of true protein from microbes digested in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_CW">Absorption of microbial cell wall digested in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_NA">Absorption of microbial nonammonia digested in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_CHO">Absorption of microbial carbohydrates digested in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_EE">Absorption of microbial Ether extract digested in the small intestine, kg.</param>
    ''' <param name="Micro_Abs_Ash">Absorption of microbial ash digested in the small intestine, kg.</param>
    ''' <param name="Ash_Intake">Total ash intake, kg.</param>
    ''' <param name="EE_Intake">Total ether extract intake, kg.</param>
    ''' <param name="CHO_Intake">Total carbohydrate intake, kg.</param>
    ''' <param name="Protein_Intake">Total true protein intake, kg.</param>
    ''' <param name="Ash_Degraded">Dietary absorption of ash, kg.</param>
    ''' <param name="EE_Degraded">Dietary absorption of ether extract, kg.</param>
    ''' <param name="CHO_Degraded">Dietary absorption of carbohydrate, kg.</param>
    ''' <param name="Protein_Degraded">Dietary absorption of true protein, kg.</param>
    ''' <param name="RUCA1">Feed name to RUCA1 mass (Hashtable).</param>
    ''' <param name="RUCA2">Feed name to RUCA2 mass (Hashtable).</param>
    ''' <param name="RUCA3">Feed name to RUCA3 mass (Hashtable).</param>
    ''' <param name="RUCA4">Feed name to RUCA4 mass (Hashtable).</param>
    ''' <param name="RUCB1">Feed name to RUCB1 mass (Hashtable).</param>
    ''' <param name="RUCB2">Feed name to RUCB2 mass (Hashtable).</param>
    ''' <param name="RUCB3">Feed name to RUCB3 mass (Hashtable).</param>
    ''' <param name="RUCC">Feed name to RUCC mass (Hashtable).</param>
    ''' <param name="RUPA">Feed name to RUPA mass (Hashtable).</param>
    ''' <param name="RUPB1">Feed name to RUPB1 mass (Hashtable).</param>
    ''' <param name="RUPB2">Feed name to RUPB2 mass (Hashtable).</param>
    ''' <param name="RUPB3">Feed name to RUPB3 mass (Hashtable).</param>
    ''' <param name="RUPC">Feed name to RUPC mass (Hashtable).</param>
    ''' <param name="Ash">Feed name to bacterial ash mass (Hashtable).</param>
    ''' <param name="FID_RUCA1"> Feed name to fat insoluble dry matter for rumen undegraded common fraction A1 (Hashtable).</param>
    ''' <param name="FID_RUCA2">Feed name to fat insoluble dry matter for rumen undegraded common fraction A2 (Hashtable).</param>
    ''' <param name="FID_RUCA3"> Feed name to fat insoluble dry matter for rumen undegraded common fraction A3 (Hashtable).</param>
    ''' <param name="FID_RUCA4"> Feed name to fat insoluble dry matter for rumen undegraded common fraction A4 (Hashtable).</param>
    ''' <param name="FID_RUCB1"> Feed name to fat insoluble dry matter for rumen undegraded common fraction B1 (Hashtable).</param>
    ''' <param name="FID_RUCB2"> Feed name to fat insoluble dry matter for rumen undegraded common fraction B2 (Hashtable).</param>
    ''' <param name="FID_RUCB3"> Feed name to fat insoluble dry matter for rumen undegraded common fraction B3 (Hashtable).</param>
    ''' <param name="FID_RUCC"> Feed name to fat insoluble dry matter for rumen undegraded common fraction C (Hashtable).</param>
    ''' <param name="FID_RUPA"> Feed name to fat insoluble dry matter for rumen undegraded protein fraction A (Hashtable).</param>
    ''' <param name="FID_RUPB1"> Feed name to fat insoluble dry matter for rumen undegraded protein fraction B1 (Hashtable).</param>
    ''' <param name="FID_RUPB2"> Feed name to fat insoluble dry matter for rumen undegraded protein fraction B2 (Hashtable).</param>
    ''' <param name="FID_RUPB3"> Feed name to fat insoluble dry matter for rumen undegraded protein fraction B3 (Hashtable).</param>
    ''' <param name="FID_RUPC"> Feed name to fat insoluble dry matter for rumen undegraded protein fraction C (Hashtable).</param>
    ''' <param name="FID_Ash"> Feed name to fat insoluble dry matter for ash (Hashtable).</param>
    ''' <param name="EE_Escape">Feed name to ether extract escaped the rumen including fat modeling (Hashtable).</param>
    ''' <param name="EE_Absorbed">Feed name to Ether extract absorbed in the small intestine (Hashtable).</param>
    ''' <param name="Misc_Settings">Misc settings file.</param>
    Public Sub New(ByVal Feeds As Dictionary(Of String, clsFeed), _
                    ByVal UseFatModel As Boolean, _
                    ByVal TotalDMFed As Single, _
                    ByVal Total_FID_RUCA1 As Single, _
                    ByVal Total_FID_RUCA2 As Single, _
                    ByVal Total_FID_RUCA3 As Single, _
                    ByVal Total_FID_RUCA4 As Single, _
                    ByVal Total_FID_RUCB1 As Single, _
                    ByVal Total_FID_RUCB2 As Single, _
                    ByVal Total_FID_RUCB3 As Single, _
                    ByVal Total_FID_RUCC As Single, _
                    ByVal Total_FID_RUPA As Single, _
                    ByVal Total_FID_RUPB1 As Single, _
                    ByVal Total_FID_RUPB2 As Single, _
                    ByVal Total_FID_RUPB3 As Single, _
                    ByVal Total_FID_RUPC As Single, _
                    ByVal Total_FID_Ash As Single, _
                    ByVal FC_RE_TP As Single, _
                    ByVal FC_RE_CW As Single, _
                    ByVal FC_RE_NA As Single, _
                    ByVal FC_RE_CHO As Single, _
                    ByVal FC_RE_EE As Single, _
                    ByVal FC_RE_Ash As Single, _
                    ByVal NFC_RE_TP As Single, _
                    ByVal NFC_RE_CW As Single, _
                    ByVal NFC_RE_NA As Single, _
                    ByVal NFC_RE_CHO As Single, _
                    ByVal NFC_RE_EE As Single, _
                    ByVal NFC_RE_Ash As Single, _
                    ByVal FC_Abs_TP As Single, _
                    ByVal FC_Abs_CW As Single, _
                    ByVal FC_Abs_NA As Single, _
                    ByVal FC_Abs_CHO As Single, _
                    ByVal FC_Abs_EE As Single, _
                    ByVal FC_Abs_Ash As Single, _
                    ByVal NFC_Abs_TP As Single, _
                    ByVal NFC_Abs_CW As Single, _
                    ByVal NFC_Abs_NA As Single, _
                    ByVal NFC_Abs_CHO As Single, _
                    ByVal NFC_Abs_EE As Single, _
                    ByVal NFC_Abs_Ash As Single, _
                    ByVal Micro_RE_EE As Single, _
                    ByVal Micro_Abs_EE_wo_FatModel As Single, _
                    ByVal Total_Bact_Ash As Single, _
                    ByVal Feed_Available_Ash As Single, _
                    ByVal Feed_Digested_Ash As Single, _
                    ByVal Micro_Digested_Ash As Single, _
                    ByVal C12_0_Flow As Single, _
                    ByVal C14_0_Flow As Single, _
                    ByVal C16_0_Flow As Single, _
                    ByVal C16_1_Flow As Single, _
                    ByVal C18_0_Flow As Single, _
                    ByVal C18_1_Trans_Flow As Single, _
                    ByVal C18_1_Cis_Flow As Single, _
                    ByVal C18_2_Flow As Single, _
                    ByVal C18_3_Flow As Single, _
                    ByVal C_Other_Flow As Single, _
                    ByVal Glycerol_Flow As Single, _
                    ByVal Pigment_Flow As Single, _
                    ByVal C12_0_Abs As Single, _
                    ByVal C14_0_Abs As Single, _
                    ByVal C16_0_Abs As Single, _
                    ByVal C16_1_Abs As Single, _
                    ByVal C18_0_Abs As Single, _
                    ByVal C18_1_Trans_Abs As Single, _
                    ByVal C18_1_Cis_Abs As Single, _
                    ByVal C18_2_Abs As Single, _
                    ByVal C18_3_Abs As Single, _
                    ByVal C_Other_Abs As Single, _
                    ByVal Glycerol_Abs As Single, _
                    ByVal Pigment_Abs As Single, _
                    ByVal Micro_EE_Brk_Flow_C12_0 As Single, _
                    ByVal Micro_EE_Brk_Flow_C14_0 As Single, _
                    ByVal Micro_EE_Brk_Flow_C16_0 As Single, _
                    ByVal Micro_EE_Brk_Flow_C16_1 As Single, _
                    ByVal Micro_EE_Brk_Flow_C18_0 As Single, _
                    ByVal Micro_EE_Brk_Flow_C18_1_Trans As Single, _
                    ByVal Micro_EE_Brk_Flow_C18_1_Cis As Single, _
                    ByVal Micro_EE_Brk_Flow_C18_2 As Single, _
                    ByVal Micro_EE_Brk_Flow_C18_3 As Single, _
                    ByVal Micro_EE_Brk_Flow_Other As Single, _
                    ByVal Micro_EE_Brk_Flow_Glycerol As Single, _
                    ByVal Micro_Abs_C12_0 As Single, _
                    ByVal Micro_Abs_C14_0 As Single, _
                    ByVal Micro_Abs_C16_0 As Single, _
                    ByVal Micro_Abs_C16_1 As Single, _
                    ByVal Micro_Abs_C18_0 As Single, _
                    ByVal Micro_Abs_C18_1_Trans As Single, _
                    ByVal Micro_Abs_C18_1_Cis As Single, _
                    ByVal Micro_Abs_C18_2 As Single, _
                    ByVal Micro_Abs_C18_3 As Single, _
                    ByVal Micro_Abs_Other As Single, _
                    ByVal Micro_Abs_Glycerol As Single, _
                    ByVal Total_EE_Absorbed As Single, _
                    ByVal Micro_Abs_TP As Single, _
                    ByVal Micro_Abs_CW As Single, _
                    ByVal Micro_Abs_NA As Single, _
                    ByVal Micro_Abs_CHO As Single, _
                    ByVal Micro_Abs_EE As Single, _
                    ByVal Micro_Abs_Ash As Single, _
                    ByVal Ash_Intake As Single, _
                    ByVal EE_Intake As Single, _
                    ByVal CHO_Intake As Single, _
                    ByVal Protein_Intake As Single, _
                    ByVal Ash_Degraded As Single, _
                    ByVal EE_Degraded As Single, _
                    ByVal CHO_Degraded As Single, _
                    ByVal Protein_Degraded As Single, _
                    ByVal RUCA1 As Hashtable, _
                    ByVal RUCA2 As Hashtable, _
                    ByVal RUCA3 As Hashtable, _
                    ByVal RUCA4 As Hashtable, _
                    ByVal RUCB1 As Hashtable, _
                    ByVal RUCB2 As Hashtable, _
                    ByVal RUCB3 As Hashtable, _
                    ByVal RUCC As Hashtable, _
                    ByVal RUPA As Hashtable, _
                    ByVal RUPB1 As Hashtable, _
                    ByVal RUPB2 As Hashtable, _
                    ByVal RUPB3 As Hashtable, _
                    ByVal RUPC As Hashtable, _
                    ByVal Ash As Hashtable, _
                    ByVal FID_RUCA1 As Hashtable, _
                    ByVal FID_RUCA2 As Hashtable, _
                    ByVal FID_RUCA3 As Hashtable, _
                    ByVal FID_RUCA4 As Hashtable, _
                    ByVal FID_RUCB1 As Hashtable, _
                    ByVal FID_RUCB2 As Hashtable, _
                    ByVal FID_RUCB3 As Hashtable, _
                    ByVal FID_RUCC As Hashtable, _
                    ByVal FID_RUPA As Hashtable, _
                    ByVal FID_RUPB1 As Hashtable, _
                    ByVal FID_RUPB2 As Hashtable, _
                    ByVal FID_RUPB3 As Hashtable, _
                    ByVal FID_RUPC As Hashtable, _
                    ByVal FID_Ash As Hashtable, _
                    ByVal EE_Escape As Hashtable, _
                    ByVal EE_Absorbed As Hashtable, _
                    ByVal Misc_Settings As String)

        'Initialize variables to minimum and maximum admissible values.
        BadInputs = ""
        ' All range limits are set before any value is stored further down. Any check made when a
        ' value is assigned then compares against these bounds rather than against default values.
        TotalDMFed_MIN = 0
        ' Every scalar input and every per-feed table gets the same admissible range, 0 to 100000,
        ' in kg (kg/day for TotalDMFed). Zero lies inside the range, so an all-zero ration is
        ' admissible, and any negative value lies outside it.
        TotalDMFed_MAX = 100000
        ' The limit pairs for the per-feed tables, from RUCA1 through EE_Absorbed, are named after
        ' the table. There is one pair per table, not one per feed.
        RUCA1_MIN = 0
        RUCA1_MAX = 100000
        RUCA2_MIN = 0
        RUCA2_MAX = 100000
        RUCA3_MIN = 0
        RUCA3_MAX = 100000
        RUCA4_MIN = 0
        RUCA4_MAX = 100000
        RUCB1_MIN = 0
        RUCB1_MAX = 100000
        RUCB2_MIN = 0
        RUCB2_MAX = 100000
        RUCB3_MIN = 0
        RUCB3_MAX = 100000
        RUCC_MIN = 0
        RUCC_MAX = 100000
        RUPA_MIN = 0
        RUPA_MAX = 100000
        RUPB1_MIN = 0
        RUPB1_MAX = 100000
        RUPB2_MIN = 0
        RUPB2_MAX = 100000
        RUPB3_MIN = 0
        RUPB3_MAX = 100000
        RUPC_MIN = 0
        RUPC_MAX = 100000
        Ash_MIN = 0
        Ash_MAX = 100000
        FID_RUCA1_MIN = 0
        FID_RUCA1_MAX = 100000
        FID_RUCA2_MIN = 0
        FID_RUCA2_MAX = 100000
        FID_RUCA3_MIN = 0
        FID_RUCA3_MAX = 100000
        FID_RUCA4_MIN = 0
        FID_RUCA4_MAX = 100000
        FID_RUCB1_MIN = 0
        FID_RUCB1_MAX = 100000
        FID_RUCB2_MIN = 0
        FID_RUCB2_MAX = 100000
        FID_RUCB3_MIN = 0
        FID_RUCB3_MAX = 100000
        FID_RUCC_MIN = 0
        FID_RUCC_MAX = 100000
        FID_RUPA_MIN = 0
        FID_RUPA_MAX = 100000
        FID_RUPB1_MIN = 0
        FID_RUPB1_MAX = 100000
        FID_RUPB2_MIN = 0
        FID_RUPB2_MAX = 100000
        FID_RUPB3_MIN = 0
        FID_RUPB3_MAX = 100000
        FID_RUPC_MIN = 0
        FID_RUPC_MAX = 100000
        FID_Ash_MIN = 0
        FID_Ash_MAX = 100000
        ' EE_Escape and EE_Absorbed carry the same bounds as the fraction tables. Nothing here
        ' requires an absorbed entry to be no larger than the escaped entry for the same feed.
        EE_Escape_MIN = 0
        EE_Escape_MAX = 100000
        EE_Absorbed_MIN = 0
        EE_Absorbed_MAX = 100000
        ' The Total_FID_ limits match the per-feed FID_ limits, and each is bounded on its own.
        ' Nothing in this constructor requires a total to equal the sum of its table's entries.
        ' For example, Total_FID_RUCA1 = 5 passes even if the FID_RUCA1 entries add up to 3.
        Total_FID_RUCA1_MIN = 0
        Total_FID_RUCA1_MAX = 100000
        Total_FID_RUCA2_MIN = 0
        Total_FID_RUCA2_MAX = 100000
        Total_FID_RUCA3_MIN = 0
        Total_FID_RUCA3_MAX = 100000
        Total_FID_RUCA4_MIN = 0
        Total_FID_RUCA4_MAX = 100000
        Total_FID_RUCB1_MIN = 0
        Total_FID_RUCB1_MAX = 100000
        Total_FID_RUCB2_MIN = 0
        Total_FID_RUCB2_MAX = 100000
        Total_FID_RUCB3_MIN = 0
        Total_FID_RUCB3_MAX = 100000
        Total_FID_RUCC_MIN = 0
        Total_FID_RUCC_MAX = 100000
        Total_FID_RUPA_MIN = 0
        Total_FID_RUPA_MAX = 100000
        Total_FID_RUPB1_MIN = 0
        Total_FID_RUPB1_MAX = 100000
        Total_FID_RUPB2_MIN = 0
        Total_FID_RUPB2_MAX = 100000
        Total_FID_RUPB3_MIN = 0
        Total_FID_RUPB3_MAX = 100000
        Total_FID_RUPC_MIN = 0
        Total_FID_RUPC_MAX = 100000
        Total_FID_Ash_MIN = 0
        Total_FID_Ash_MAX = 100000
        ' The rumen-escape and absorption figures each get their own range, and no limit ties an
        ' absorbed amount to the escaped amount it comes from. FC_RE_TP = 2 with FC_Abs_TP = 3
        ' lies within both ranges.
        FC_RE_TP_MIN = 0
        FC_RE_TP_MAX = 100000
        FC_RE_CW_MIN = 0
        FC_RE_CW_MAX = 100000
        FC_RE_NA_MIN = 0
        FC_RE_NA_MAX = 100000
        FC_RE_CHO_MIN = 0
        FC_RE_CHO_MAX = 100000
        FC_RE_EE_MIN = 0
        FC_RE_EE_MAX = 100000
        FC_RE_Ash_MIN = 0
        FC_RE_Ash_MAX = 100000
        NFC_RE_TP_MIN = 0
        NFC_RE_TP_MAX = 100000
        NFC_RE_CW_MIN = 0
        NFC_RE_CW_MAX = 100000
        NFC_RE_NA_MIN = 0
        NFC_RE_NA_MAX = 100000
        NFC_RE_CHO_MIN = 0
        NFC_RE_CHO_MAX = 100000
        NFC_RE_EE_MIN = 0
        NFC_RE_EE_MAX = 100000
        NFC_RE_Ash_MIN = 0
        NFC_RE_Ash_MAX = 100000
        FC_Abs_TP_MIN = 0
        FC_Abs_TP_MAX = 100000
        FC_Abs_CW_MIN = 0
        FC_Abs_CW_MAX = 100000
        FC_Abs_NA_MIN = 0
        FC_Abs_NA_MAX = 100000
        FC_Abs_CHO_MIN = 0
        FC_Abs_CHO_MAX = 100000
        FC_Abs_EE_MIN = 0
        FC_Abs_EE_MAX = 100000
        FC_Abs_Ash_MIN = 0
        FC_Abs_Ash_MAX = 100000
        NFC_Abs_TP_MIN = 0
        NFC_Abs_TP_MAX = 100000
        NFC_Abs_CW_MIN = 0
        NFC_Abs_CW_MAX = 100000
        NFC_Abs_NA_MIN = 0
        NFC_Abs_NA_MAX = 100000
        NFC_Abs_CHO_MIN = 0
        NFC_Abs_CHO_MAX = 100000
        NFC_Abs_EE_MIN = 0
        NFC_Abs_EE_MAX = 100000
        NFC_Abs_Ash_MIN = 0
        NFC_Abs_Ash_MAX = 100000
        Micro_RE_EE_MIN = 0
        Micro_RE_EE_MAX = 100000
        Micro_Abs_EE_wo_FatModel_MIN = 0
        Micro_Abs_EE_wo_FatModel_MAX = 100000
        Total_Bact_Ash_MIN = 0
        Total_Bact_Ash_MAX = 100000
        Feed_Available_Ash_MIN = 0
        Feed_Available_Ash_MAX = 100000
        Feed_Digested_Ash_MIN = 0
        Feed_Digested_Ash_MAX = 100000
        Micro_Digested_Ash_MIN = 0
        Micro_Digested_Ash_MAX = 100000
        ' Each fatty acid flow and each absorption is bounded separately. The trans and cis C18_1
        ' forms have separate limits, and a flow is not required to be at least its matching
        ' absorption.
        C12_0_Flow_MIN = 0
        C12_0_Flow_MAX = 100000
        C14_0_Flow_MIN = 0
        C14_0_Flow_MAX = 100000
        C16_0_Flow_MIN = 0
        C16_0_Flow_MAX = 100000
        C16_1_Flow_MIN = 0
        C16_1_Flow_MAX = 100000
        C18_0_Flow_MIN = 0
        C18_0_Flow_MAX = 100000
        C18_1_Trans_Flow_MIN = 0
        C18_1_Trans_Flow_MAX = 100000
        C18_1_Cis_Flow_MIN = 0
        C18_1_Cis_Flow_MAX = 100000
        C18_2_Flow_MIN = 0
        C18_2_Flow_MAX = 100000
        C18_3_Flow_MIN = 0
        C18_3_Flow_MAX = 100000
        C_Other_Flow_MIN = 0
        C_Other_Flow_MAX = 100000
        Glycerol_Flow_MIN = 0
        Glycerol_Flow_MAX = 100000
        Pigment_Flow_MIN = 0
        Pigment_Flow_MAX = 100000
        C12_0_Abs_MIN = 0
        C12_0_Abs_MAX = 100000
        C14_0_Abs_MIN = 0
        C14_0_Abs_MAX = 100000
        C16_0_Abs_MIN = 0
        C16_0_Abs_MAX = 100000
        C16_1_Abs_MIN = 0
        C16_1_Abs_MAX = 100000
        C18_0_Abs_MIN = 0
        C18_0_Abs_MAX = 100000
        C18_1_Trans_Abs_MIN = 0
        C18_1_Trans_Abs_MAX = 100000
        C18_1_Cis_Abs_MIN = 0
        C18_1_Cis_Abs_MAX = 100000
        C18_2_Abs_MIN = 0
        C18_2_Abs_MAX = 100000
        C18_3_Abs_MIN = 0
        C18_3_Abs_MAX = 100000
        C_Other_Abs_MIN = 0
        C_Other_Abs_MAX = 100000
        Glycerol_Abs_MIN = 0
        Glycerol_Abs_MAX = 100000
        Pigment_Abs_MIN = 0
        Pigment_Abs_MAX = 100000
        ' The microbial breakdown flows and microbial absorptions follow the same per-acid pattern
        ' as the feed flows above, with the same 0 to 100000 range.
        Micro_EE_Brk_Flow_C12_0_MIN = 0
        Micro_EE_Brk_Flow_C12_0_MAX = 100000
        Micro_EE_Brk_Flow_C14_0_MIN = 0
        Micro_EE_Brk_Flow_C14_0_MAX = 100000
        Micro_EE_Brk_Flow_C16_0_MIN = 0
        Micro_EE_Brk_Flow_C16_0_MAX = 100000
        Micro_EE_Brk_Flow_C16_1_MIN = 0
        Micro_EE_Brk_Flow_C16_1_MAX = 100000
        Micro_EE_Brk_Flow_C18_0_MIN = 0
        Micro_EE_Brk_Flow_C18_0_MAX = 100000
        Micro_EE_Brk_Flow_C18_1_Trans_MIN = 0
        Micro_EE_Brk_Flow_C18_1_Trans_MAX = 100000
        Micro_EE_Brk_Flow_C18_1_Cis_MIN = 0
        Micro_EE_Brk_Flow_C18_1_Cis_MAX = 100000
        Micro_EE_Brk_Flow_C18_2_MIN = 0
        Micro_EE_Brk_Flow_C18_2_MAX = 100000
        Micro_EE_Brk_Flow_C18_3_MIN = 0
        Micro_EE_Brk_Flow_C18_3_MAX = 100000
        Micro_EE_Brk_Flow_Other_MIN = 0
        Micro_EE_Brk_Flow_Other_MAX = 100000
        Micro_EE_Brk_Flow_Glycerol_MIN = 0
        Micro_EE_Brk_Flow_Glycerol_MAX = 100000
        Micro_Abs_C12_0_MIN = 0
        Micro_Abs_C12_0_MAX = 100000
        Micro_Abs_C14_0_MIN = 0
        Micro_Abs_C14_0_MAX = 100000
        Micro_Abs_C16_0_MIN = 0
        Micro_Abs_C16_0_MAX = 100000
        Micro_Abs_C16_1_MIN = 0
        Micro_Abs_C16_1_MAX = 100000
        Micro_Abs_C18_0_MIN = 0
        Micro_Abs_C18_0_MAX = 100000
        Micro_Abs_C18_1_Trans_MIN = 0
        Micro_Abs_C18_1_Trans_MAX = 100000
        Micro_Abs_C18_1_Cis_MIN = 0
        Micro_Abs_C18_1_Cis_MAX = 100000
        Micro_Abs_C18_2_MIN = 0
        Micro_Abs_C18_2_MAX = 100000
        Micro_Abs_C18_3_MIN = 0
        Micro_Abs_C18_3_MAX = 100000
        Micro_Abs_Other_MIN = 0
        Micro_Abs_Other_MAX = 100000
        Micro_Abs_Glycerol_MIN = 0
        Micro_Abs_Glycerol_MAX = 100000
        Total_EE_Absorbed_MIN = 0
        Total_EE_Absorbed_MAX = 100000
        Micro_Abs_TP_MIN = 0
        Micro_Abs_TP_MAX = 100000
        Micro_Abs_CW_MIN = 0
        Micro_Abs_CW_MAX = 100000
        Micro_Abs_NA_MIN = 0
        Micro_Abs_NA_MAX = 100000
        Micro_Abs_CHO_MIN = 0
        Micro_Abs_CHO_MAX = 100000
        Micro_Abs_EE_MIN = 0
        Micro_Abs_EE_MAX = 100000
        Micro_Abs_Ash_MIN = 0
        Micro_Abs_Ash_MAX = 100000
        ' The intake and degraded totals are bounded independently. A Protein_Degraded larger than
        ' Protein_Intake is not excluded by these limits.
        Ash_Intake_MIN = 0
        Ash_Intake_MAX = 100000
        EE_Intake_MIN = 0
        EE_Intake_MAX = 100000
        CHO_Intake_MIN = 0
        CHO_Intake_MAX = 100000
        Protein_Intake_MIN = 0
        Protein_Intake_MAX = 100000
        Ash_Degraded_MIN = 0
        Ash_Degraded_MAX = 100000
        EE_Degraded_MIN = 0
        EE_Degraded_MAX = 100000
        CHO_Degraded_MIN = 0
        CHO_Degraded_MAX = 100000
        Protein_Degraded_MIN = 0
        Protein_Degraded_MAX = 100000

        ' BadInputs is cleared a second time, right before any value is stored. As a result, the
        ' report built at the end reflects only the assignments that follow this point.
        BadInputs = ""

        ' _Feeds is always a new list and is never Nothing. When Feeds is Nothing the list is
        ' simply empty.
        _Feeds = New List(Of clsFeed)
        ' Feeds is the only argument checked for Nothing. Every table argument below is used
        ' without such a check.
        If Feeds IsNot Nothing Then
            For Each Kvp As KeyValuePair(Of String, clsFeed) In Feeds
                ' Only the dictionary values are kept, in the dictionary's enumeration order, and
                ' the keys are dropped. Keys in a Dictionary are unique, but if the same clsFeed
                ' object is stored under two keys, it is added to the list twice.
                _Feeds.Add(Feeds(Kvp.Key))
            Next
        End If

        Me.UseFatModel = UseFatModel

        ' These assignments must stay between the second reset of BadInputs and the check at the
        ' end. Anything they add to BadInputs is reported only if it is written after that reset.
        Me.TotalDMFed = TotalDMFed
        Me.Total_FID_RUCA1 = Total_FID_RUCA1
        Me.Total_FID_RUCA2 = Total_FID_RUCA2
        Me.Total_FID_RUCA3 = Total_FID_RUCA3
        Me.Total_FID_RUCA4 = Total_FID_RUCA4
        Me.Total_FID_RUCB1 = Total_FID_RUCB1
        Me.Total_FID_RUCB2 = Total_FID_RUCB2
        Me.Total_FID_RUCB3 = Total_FID_RUCB3
        Me.Total_FID_RUCC = Total_FID_RUCC
        Me.Total_FID_RUPA = Total_FID_RUPA
        Me.Total_FID_RUPB1 = Total_FID_RUPB1
        Me.Total_FID_RUPB2 = Total_FID_RUPB2
        Me.Total_FID_RUPB3 = Total_FID_RUPB3
        Me.Total_FID_RUPC = Total_FID_RUPC
        Me.Total_FID_Ash = Total_FID_Ash
        Me.FC_RE_TP = FC_RE_TP
        Me.FC_RE_CW = FC_RE_CW
        Me.FC_RE_NA = FC_RE_NA
        Me.FC_RE_CHO = FC_RE_CHO
        Me.FC_RE_EE = FC_RE_EE
        Me.FC_RE_Ash = FC_RE_Ash
        Me.NFC_RE_TP = NFC_RE_TP
        Me.NFC_RE_CW = NFC_RE_CW
        Me.NFC_RE_NA = NFC_RE_NA
        Me.NFC_RE_CHO = NFC_RE_CHO
        Me.NFC_RE_EE = NFC_RE_EE
        Me.NFC_RE_Ash = NFC_RE_Ash
        Me.FC_Abs_TP = FC_Abs_TP
        Me.FC_Abs_CW = FC_Abs_CW
        Me.FC_Abs_NA = FC_Abs_NA
        Me.FC_Abs_CHO = FC_Abs_CHO
        Me.FC_Abs_EE = FC_Abs_EE
        Me.FC_Abs_Ash = FC_Abs_Ash
        Me.NFC_Abs_TP = NFC_Abs_TP
        Me.NFC_Abs_CW = NFC_Abs_CW
        Me.NFC_Abs_NA = NFC_Abs_NA
        Me.NFC_Abs_CHO = NFC_Abs_CHO
        Me.NFC_Abs_EE = NFC_Abs_EE
        Me.NFC_Abs_Ash = NFC_Abs_Ash
        Me.Micro_RE_EE = Micro_RE_EE
        Me.Micro_Abs_EE_wo_FatModel = Micro_Abs_EE_wo_FatModel
        Me.Total_Bact_Ash = Total_Bact_Ash
        Me.Feed_Available_Ash = Feed_Available_Ash
        Me.Feed_Digested_Ash = Feed_Digested_Ash
        Me.Micro_Digested_Ash = Micro_Digested_Ash
        Me.C12_0_Flow = C12_0_Flow
        Me.C14_0_Flow = C14_0_Flow
        Me.C16_0_Flow = C16_0_Flow
        Me.C16_1_Flow = C16_1_Flow
        Me.C18_0_Flow = C18_0_Flow
        Me.C18_1_Trans_Flow = C18_1_Trans_Flow
        Me.C18_1_Cis_Flow = C18_1_Cis_Flow
        Me.C18_2_Flow = C18_2_Flow
        Me.C18_3_Flow = C18_3_Flow
        Me.C_Other_Flow = C_Other_Flow
        Me.Glycerol_Flow = Glycerol_Flow
        Me.Pigment_Flow = Pigment_Flow
        Me.C12_0_Abs = C12_0_Abs
        Me.C14_0_Abs = C14_0_Abs
        Me.C16_0_Abs = C16_0_Abs
        Me.C16_1_Abs = C16_1_Abs
        Me.C18_0_Abs = C18_0_Abs
        Me.C18_1_Trans_Abs = C18_1_Trans_Abs
        Me.C18_1_Cis_Abs = C18_1_Cis_Abs
        Me.C18_2_Abs = C18_2_Abs
        Me.C18_3_Abs = C18_3_Abs
        Me.C_Other_Abs = C_Other_Abs
        Me.Glycerol_Abs = Glycerol_Abs
        Me.Pigment_Abs = Pigment_Abs
        Me.Micro_EE_Brk_Flow_C12_0 = Micro_EE_Brk_Flow_C12_0
        Me.Micro_EE_Brk_Flow_C14_0 = Micro_EE_Brk_Flow_C14_0
        Me.Micro_EE_Brk_Flow_C16_0 = Micro_EE_Brk_Flow_C16_0
        Me.Micro_EE_Brk_Flow_C16_1 = Micro_EE_Brk_Flow_C16_1
        Me.Micro_EE_Brk_Flow_C18_0 = Micro_EE_Brk_Flow_C18_0
        Me.Micro_EE_Brk_Flow_C18_1_Trans = Micro_EE_Brk_Flow_C18_1_Trans
        Me.Micro_EE_Brk_Flow_C18_1_Cis = Micro_EE_Brk_Flow_C18_1_Cis
        Me.Micro_EE_Brk_Flow_C18_2 = Micro_EE_Brk_Flow_C18_2
        Me.Micro_EE_Brk_Flow_C18_3 = Micro_EE_Brk_Flow_C18_3
        Me.Micro_EE_Brk_Flow_Other = Micro_EE_Brk_Flow_Other
        Me.Micro_EE_Brk_Flow_Glycerol = Micro_EE_Brk_Flow_Glycerol
        Me.Micro_Abs_C12_0 = Micro_Abs_C12_0
        Me.Micro_Abs_C14_0 = Micro_Abs_C14_0
        Me.Micro_Abs_C16_0 = Micro_Abs_C16_0
        Me.Micro_Abs_C16_1 = Micro_Abs_C16_1
        Me.Micro_Abs_C18_0 = Micro_Abs_C18_0
        Me.Micro_Abs_C18_1_Trans = Micro_Abs_C18_1_Trans
        Me.Micro_Abs_C18_1_Cis = Micro_Abs_C18_1_Cis
        Me.Micro_Abs_C18_2 = Micro_Abs_C18_2
        Me.Micro_Abs_C18_3 = Micro_Abs_C18_3
        Me.Micro_Abs_Other = Micro_Abs_Other
        Me.Micro_Abs_Glycerol = Micro_Abs_Glycerol
        Me.Total_EE_Absorbed = Total_EE_Absorbed
        Me.Micro_Abs_TP = Micro_Abs_TP
        Me.Micro_Abs_CW = Micro_Abs_CW
        Me.Micro_Abs_NA = Micro_Abs_NA
        Me.Micro_Abs_CHO = Micro_Abs_CHO
        Me.Micro_Abs_EE = Micro_Abs_EE
        Me.Micro_Abs_Ash = Micro_Abs_Ash
        Me.Ash_Intake = Ash_Intake
        Me.EE_Intake = EE_Intake
        Me.CHO_Intake = CHO_Intake
        Me.Protein_Intake = Protein_Intake
        Me.Ash_Degraded = Ash_Degraded
        Me.EE_Degraded = EE_Degraded
        Me.CHO_Degraded = CHO_Degraded
        Me.Protein_Degraded = Protein_Degraded

        ' The settings value is kept as the string passed in. Nothing in this constructor opens or
        ' parses it, so its content cannot make construction fail here.
        _Misc_Settings = Misc_Settings

        'Initialize hashtables.
        _RUCA1 = New Hashtable
        ' Each backing table is created empty before the matching clone is stored through its
        ' property below. The field therefore already holds a table while that assignment runs.
        _RUCA2 = New Hashtable
        _RUCA3 = New Hashtable
        _RUCA4 = New Hashtable
        _RUCB1 = New Hashtable
        _RUCB2 = New Hashtable
        _RUCB3 = New Hashtable
        _RUCC = New Hashtable
        _RUPA = New Hashtable
        _RUPB1 = New Hashtable
        _RUPB2 = New Hashtable
        _RUPB3 = New Hashtable
        _RUPC = New Hashtable
        _Ash = New Hashtable
        _FID_RUCA1 = New Hashtable
        _FID_RUCA2 = New Hashtable
        _FID_RUCA3 = New Hashtable
        _FID_RUCA4 = New Hashtable
        _FID_RUCB1 = New Hashtable
        _FID_RUCB2 = New Hashtable
        _FID_RUCB3 = New Hashtable
        _FID_RUCC = New Hashtable
        _FID_RUPA = New Hashtable
        _FID_RUPB1 = New Hashtable
        _FID_RUPB2 = New Hashtable
        _FID_RUPB3 = New Hashtable
        _FID_RUPC = New Hashtable
        _FID_Ash = New Hashtable
        _EE_Escape = New Hashtable
        _EE_Absorbed = New Hashtable

        ' Every table argument is dereferenced by Clone, so passing Nothing for any of them throws
        ' a NullReferenceException here, unlike Feeds. Clone makes a shallow copy: this instance
        ' gets its own table, so later additions or removals on the caller's table do not appear
        ' here, but the key and value objects themselves are shared. CType is needed because Clone
        ' returns Object.
        Me.RUCA1 = CType(RUCA1.Clone, Hashtable)
        Me.RUCA1 = CType(RUCA1.Clone, Hashtable)
        Me.RUCA2 = CType(RUCA2.Clone, Hashtable)
        Me.RUCA3 = CType(RUCA3.Clone, Hashtable)
        Me.RUCA4 = CType(RUCA4.Clone, Hashtable)
        Me.RUCB1 = CType(RUCB1.Clone, Hashtable)
        Me.RUCB2 = CType(RUCB2.Clone, Hashtable)
        Me.RUCB3 = CType(RUCB3.Clone, Hashtable)
        Me.RUCC = CType(RUCC.Clone, Hashtable)
        Me.RUPA = CType(RUPA.Clone, Hashtable)
        Me.RUPB1 = CType(RUPB1.Clone, Hashtable)
        Me.RUPB2 = CType(RUPB2.Clone, Hashtable)
        Me.RUPB3 = CType(RUPB3.Clone, Hashtable)
        Me.RUPC = CType(RUPC.Clone, Hashtable)
        Me.Ash = CType(Ash.Clone, Hashtable)
        ' The FID_ tables are copied the same way as the fraction tables, and each table argument
        ' must be non-Nothing.
        Me.FID_RUCA1 = CType(FID_RUCA1.Clone, Hashtable)
        Me.FID_RUCA2 = CType(FID_RUCA2.Clone, Hashtable)
        Me.FID_RUCA3 = CType(FID_RUCA3.Clone, Hashtable)
        Me.FID_RUCA4 = CType(FID_RUCA4.Clone, Hashtable)
        Me.FID_RUCB1 = CType(FID_RUCB1.Clone, Hashtable)
        Me.FID_RUCB2 = CType(FID_RUCB2.Clone, Hashtable)
        Me.FID_RUCB3 = CType(FID_RUCB3.Clone, Hashtable)
        Me.FID_RUCC = CType(FID_RUCC.Clone, Hashtable)
        Me.FID_RUPA = CType(FID_RUPA.Clone, Hashtable)
        Me.FID_RUPB1 = CType(FID_RUPB1.Clone, Hashtable)
        Me.FID_RUPB2 = CType(FID_RUPB2.Clone, Hashtable)
        Me.FID_RUPB3 = CType(FID_RUPB3.Clone, Hashtable)
        Me.FID_RUPC = CType(FID_RUPC.Clone, Hashtable)
        Me.FID_Ash = CType(FID_Ash.Clone, Hashtable)
        ' EE_Escape and EE_Absorbed are copied like the other tables. Their entries are not
        ' checked against the scalar Total_EE_Absorbed at this point.
        Me.EE_Escape = CType(EE_Escape.Clone, Hashtable)
        Me.EE_Absorbed = CType(EE_Absorbed.Clone, Hashtable)

        'Initialize _FF_ hashtables.
        _FF_RUCA1 = New Hashtable
        ' The _FF_ tables mirror the fraction tables RUCA1 to RUPC plus Ash, but they have no FID_
        ' or EE_ counterparts. They have no constructor argument, start empty, and nothing in this
        ' constructor puts entries into them.
        _FF_RUCA2 = New Hashtable
        _FF_RUCA3 = New Hashtable
        _FF_RUCA4 = New Hashtable
        _FF_RUCB1 = New Hashtable
        _FF_RUCB2 = New Hashtable
        _FF_RUCB3 = New Hashtable
        _FF_RUCC = New Hashtable
        _FF_RUPA = New Hashtable
        _FF_RUPB1 = New Hashtable
        _FF_RUPB2 = New Hashtable
        _FF_RUPB3 = New Hashtable
        _FF_RUPC = New Hashtable
        _FF_Ash = New Hashtable
        ' _Feed_EE_wo_FatModel is created empty whether UseFatModel is True or False. The switch
        ' does not change which tables exist after construction.
        _Feed_EE_wo_FatModel = New Hashtable

        ' Nothing in this constructor appends to BadInputs directly, so any text here comes from
        ' the assignments made after the second reset. An empty string means every value was
        ' accepted, and in that case no prefix or line break is added.
        If BadInputs <> "" Then
            ' The prefix "Incorrect Fecal Inputs:  " is 25 characters, two trailing spaces
            ' included. Once it is added, a non-empty list gives a string of at least 26
            ' characters, so the length passed to Left below is never negative.
            BadInputs = "Incorrect Fecal Inputs:  " & BadInputs
            ' Left drops the last two characters of the combined string, and vbNewLine is then
            ' appended. For an accumulated list of n characters, 25 + n - 2 characters are kept
            ' before the line break. For example, a 12-character list leaves 35 characters plus
            ' the line break.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbNewLine
        End If

    End Sub

End Class
