' Holds a cattle model's user-editable settings: a list of supplemental feed entries keyed by feed
' ID, feeding-sheet layout and print options, model switches, and numeric model constants. Lookup,
' add and remove all compare feed IDs through each entry's IsMatch, so they share one notion of
' equality, and the list stays free of duplicates when it is filled only through Add_AA_Supp_Fd.
' The misc-settings text is the one setting that is forwarded to the seven sub-models (Ration, MG,
' Uterus, GIT, Growth, Reserves, Wool) and that reruns Evaluate at once. The numeric constants are
' checked against paired _MIN/_MAX values and throw ApplicationException with ErrorMsg when out of
' range; the other properties store whatever they are given.
Partial Public Class clsCattle

    ''' <summary>
    ''' Scans the entries in order and answers True at the first one whose IsMatch accepts FeedID. A
    ''' Nothing or empty list gives False without reading any entry, so callers can probe before any
    ''' feed has been added.
    ''' </summary>
    Public Function get_Contains_AA_Supp_Feed(ByVal FeedID As String)

        If Not IsNothing(_AA_Supp_Fds) AndAlso _AA_Supp_Fds.Count > 0 Then
            For i As Integer = 0 To _AA_Supp_Fds.Count - 1
                If _AA_Supp_Fds(i).IsMatch(FeedID) Then
                    Return True
                End If
            Next
        End If

        Return False

    End Function
    ''' <summary>
    ''' Builds a new entry from FeedID only when get_Contains_AA_Supp_Feed finds no match, so adding
    ''' the same ID twice leaves one entry. A repeated add is ignored silently, and nothing is
    ''' returned to say whether an entry was added.
    ''' </summary>
    Public Sub Add_AA_Supp_Fd(ByVal FeedID As String)

        If get_Contains_AA_Supp_Feed(FeedID) = False Then
            _AA_Supp_Fds.Add(New clsAA_Supp_Fd(FeedID))
        End If

    End Sub
    ''' <summary>
    ''' Finds the index of the first matching entry and removes only that one. intPos stays at -1
    ''' for a Nothing list, an empty list or no match, and that makes the call a no-op. Searching to
    ''' the end before removing means the list is never changed while the loop is still indexing
    ''' into it.
    ''' </summary>
    Public Sub Remove_AA_Supp_Fd(ByVal FeedID As String)

        Dim intPos As Integer = -1

        If Not IsNothing(_AA_Supp_Fds) AndAlso _AA_Supp_Fds.Count > 0 Then
            For i As Integer = 0 To _AA_Supp_Fds.Count - 1
                If _AA_Supp_Fds(i).IsMatch(FeedID) Then
                    intPos = i
                    Exit For
                End If
            Next
        End If

        If intPos >= 0 Then
            _AA_Supp_Fds.RemoveAt(intPos)
        End If

    End Sub
    ''' <summary>
    ''' The feeding-sheet properties from here through Print_Feeding_Sheet_In_Spanish are stored as
    ''' given, with no range check and no call to Evaluate, so changing them does not rerun the
    ''' model.
    ''' </summary>
    Public Property FeedingSheet_By() As Integer
        Get
            Return _FeedingSheet_By
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_By = value
        End Set
    End Property
    Public Property FeedingSheet_Amount() As Integer
        Get
            Return _FeedingSheet_Amount
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_Amount = value
        End Set
    End Property
    Public Property FeedingSheet_perIntake() As Integer
        Get
            Return _FeedingSheet_perIntake
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_perIntake = value
        End Set
    End Property
    Public Property FeedingSheet_Increment() As Integer
        Get
            Return _FeedingSheet_Increment
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_Increment = value
        End Set
    End Property
    Public Property FeedingSheet_NumIncrements() As Integer
        Get
            Return _FeedingSheet_NumIncrements
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_NumIncrements = value
        End Set
    End Property
    Public Property FeedingSheet_ForageRounding() As Integer
        Get
            Return _FeedingSheet_ForageRounding
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_ForageRounding = value
        End Set
    End Property
    Public Property FeedingSheet_ConcentrateRounding() As Integer
        Get
            Return _FeedingSheet_ConcentrateRounding
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_ConcentrateRounding = value
        End Set
    End Property
    Public Property FeedingSheet_MineralRounding() As Integer
        Get
            Return _FeedingSheet_MineralRounding
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_MineralRounding = value
        End Set
    End Property
    Public Property FeedingSheet_CompositeRounding() As Integer
        Get
            Return _FeedingSheet_CompositeRounding
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_CompositeRounding = value
        End Set
    End Property
    Public Property FeedingSheet_Font_Name() As String
        Get
            Return _FeedingSheet_Font_Name
        End Get
        Set(ByVal value As String)
            _FeedingSheet_Font_Name = value
        End Set
    End Property
    ''' <summary>
    ''' The font size is taken as any Single, with no lower or upper bound applied here.
    ''' </summary>
    Public Property FeedingSheet_Font_Size() As Single
        Get
            Return _FeedingSheet_Font_Size
        End Get
        Set(ByVal value As Single)
            _FeedingSheet_Font_Size = value
        End Set
    End Property
    Public Property FeedSheetNotes_IncludeInReport() As Boolean
        Get
            Return _FeedSheetNotes_IncludeInReport
        End Get
        Set(ByVal value As Boolean)
            _FeedSheetNotes_IncludeInReport = value
        End Set
    End Property
    Public Property Print_Feeding_Sheet_In_Spanish() As Boolean
        Get
            Return _Print_Feeding_Sheet_In_Spanish
        End Get
        Set(ByVal value As Boolean)
            _Print_Feeding_Sheet_In_Spanish = value
        End Set
    End Property
    ''' <summary>
    ''' Notes is kept only on this object; unlike Misc_Settings it is not passed to any sub-model.
    ''' </summary>
    Public Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal value As String)
            _Notes = value
        End Set
    End Property
    ''' <summary>
    ''' The setter replaces the whole string, both here and in every sub-model, while
    ''' Misc_Settings_Append adds to it. The setter runs none of the Apply_Feed_Adjustment phrase
    ''' checks, so assigning a string that contains one of those phrases applies no adjustment.
    ''' </summary>
    Public Property Misc_Settings() As String
        Get
            Return _Misc_Settings
        End Get
        Set(ByVal value As String)
            _Misc_Settings = value

            ' Each sub-model gets the same string before Evaluate runs, so the evaluation below
            ' starts after all seven already hold the new value. The fields are used directly
            ' here, while Misc_Settings_Append goes through the public properties.
            _Ration.Misc_Settings = value
            _MG.Misc_Settings = value
            _Uterus.Misc_Settings = value
            _GIT.Misc_Settings = value
            _Growth.Misc_Settings = value
            _Reserves.Misc_Settings = value
            _Wool.Misc_Settings = value
            ' Unlike Misc_Settings_Append, this path does not set Evaluate_All before evaluating.
            Evaluate()

        End Set
    End Property
    ''' <summary>
    ''' Appends value to the stored string with " | " as the separator, even when the stored string
    ''' is empty. VB concatenation treats Nothing as an empty string, so appending "A" and then "B"
    ''' to an unset string gives " | A | B". Each call appends again, even when the same text is
    ''' already present. A repeated call therefore lengthens the string and calls
    ''' Apply_Feed_Adjustment once more for a matching phrase.
    ''' </summary>
    Public Sub Misc_Settings_Append(ByVal value As String)

        _Misc_Settings &= " | " & value

        ' The phrase test runs only on value, not on the whole accumulated string, and
        ' String.Contains is case-sensitive. The ElseIf chain stops at the first phrase found, so
        ' one call applies at most one adjustment. A phrase higher in this list takes precedence
        ' over any phrase further down.
        If value.Contains("Decrease soluble protein kd by 15%") = True Then
            Apply_Feed_Adjustment("Decrease soluble protein kd by 15%", True)
        ElseIf value.Contains("Increase forage NDF kd by 5%") = True Then
            Apply_Feed_Adjustment("Increase forage NDF kd by 5%", True)
        ElseIf value.Contains("Decrease all protein kds by 5%") = True Then
            Apply_Feed_Adjustment("Decrease all protein kds by 5%", True)
        ElseIf value.Contains("Optigen") = True Then
            Apply_Feed_Adjustment("Optigen", True)
        ElseIf value.Contains("AAlphaTek") = True Then
            Apply_Feed_Adjustment("AAlphaTek", True)
        ElseIf value.Contains("Fermenten") = True Then
            Apply_Feed_Adjustment("Fermenten", True)
        ElseIf value.Contains("BioChlor") = True Then
            Apply_Feed_Adjustment("BioChlor", True)
        End If

        ' Each sub-model receives only the new fragment, not the whole accumulated string, and
        ' handles the append in its own code.
        Ration.Misc_Settings_Append(value)
        MG.Misc_Settings_Append(value)
        Uterus.Misc_Settings_Append(value)
        GIT.Misc_Settings_Append(value)
        Growth.Misc_Settings_Append(value)
        Reserves.Misc_Settings_Append(value)
        Wool.Misc_Settings_Append(value)
        ' Evaluate_All is switched on before Evaluate, so the evaluation that follows runs with
        ' that flag set; what the flag covers is decided inside Evaluate.
        Evaluate_All = True
        Evaluate()

    End Sub
    ''' <summary>
    ''' The model switches from here through Use_Pitt_CHO_B3_kd_Adj are stored without validation.
    ''' None of them calls Evaluate, so nothing here reruns the model after a change.
    ''' </summary>
    Public Property Always_Use_Dairy_Min_Req_and_Supply() As Boolean
        Get
            Return _Always_Use_Dairy_Min_Req_and_Supply
        End Get
        Set(ByVal value As Boolean)
            _Always_Use_Dairy_Min_Req_and_Supply = value
        End Set
    End Property
    Public Property Use_Fat_Model() As Boolean
        Get
            Return _Use_Fat_Model
        End Get
        Set(ByVal value As Boolean)
            _Use_Fat_Model = value
        End Set
    End Property
    Public Property UseVersion5PeptideModel() As Boolean
        Get
            Return _UseVersion5PeptideModel
        End Get
        Set(ByVal value As Boolean)
            _UseVersion5PeptideModel = value
        End Set
    End Property
    ''' <summary>
    ''' The equation choice is kept as free text, with no check here against a list of allowed
    ''' names.
    ''' </summary>
    Public Property PsgRateEquation() As String
        Get
            Return _PsgRateEquation
        End Get
        Set(ByVal value As String)
            _PsgRateEquation = value
        End Set
    End Property
    Public Property Use_Avg_Bact_AA_Comp() As Boolean
        Get
            Return _Use_Avg_Bact_AA_Comp
        End Get
        Set(ByVal value As Boolean)
            _Use_Avg_Bact_AA_Comp = value
        End Set
    End Property
    Public Property Use_Bact_Ash_Adjust() As Boolean
        Get
            Return _Use_Bact_Ash_Adjust
        End Get
        Set(ByVal value As Boolean)
            _Use_Bact_Ash_Adjust = value
        End Set
    End Property
    Public Property Use_Pitt_CHO_B3_kd_Adj() As Boolean
        Get
            Return _Use_Pitt_CHO_B3_kd_Adj
        End Get
        Set(ByVal value As Boolean)
            _Use_Pitt_CHO_B3_kd_Adj = value
        End Set
    End Property
    ''' <summary>
    ''' Range-checked constant. A value below km_FC_MIN or above km_FC_MAX is rejected, while the
    ''' bounds themselves pass because the tests are strict &lt; and &gt;. For example, with bounds
    ''' of 0 and 1, setting 1 stores it and setting 1.5 throws. On failure, ErrorMsg is overwritten
    ''' with a two-line message and the exception is thrown before the assignment, so _km_FC keeps
    ''' its previous value. Nothing in this setter calls Evaluate.
    ''' </summary>
    Public Property km_FC() As Single
        Get
            Return _km_FC
        End Get
        Set(ByVal value As Single)
            ' Or evaluates both comparisons rather than stopping early; with two plain comparisons
            ' the outcome is the same as OrElse.
            If value < km_FC_MIN Or value > km_FC_MAX Then
                ErrorMsg = "Invalid km_FC Value" & vbNewLine
                ' The bounds are turned into text by Single-to-String conversion, which follows
                ' the current culture, so a fractional bound may show a comma as its decimal
                ' separator.
                ErrorMsg &= "km_FC must be between " & km_FC_MIN & " and " & km_FC_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _km_FC = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same check-then-throw pattern as km_FC, against the km_NFC bounds. Every validated
    ''' setter below repeats it with its own _MIN/_MAX pair, so a new constant needs its field, both
    ''' bounds and a matching message.
    ''' </summary>
    Public Property km_NFC() As Single
        Get
            Return _km_NFC
        End Get
        Set(ByVal value As Single)
            If value < km_NFC_MIN Or value > km_NFC_MAX Then
                ErrorMsg = "Invalid km_NFC Value" & vbNewLine
                ErrorMsg &= "km_NFC must be between " & km_NFC_MIN & " and " & km_NFC_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _km_NFC = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Yld_FC and Yld_NFC are validated separately; neither setter reads the other value, so any
    ''' pair inside the two ranges is accepted.
    ''' </summary>
    Public Property Yld_FC() As Single
        Get
            Return _Yld_FC
        End Get
        Set(ByVal value As Single)
            If value < Yld_FC_MIN Or value > Yld_FC_MAX Then
                ErrorMsg = "Invalid Yld_FC Value" & vbNewLine
                ErrorMsg &= "Yld_FC must be between " & Yld_FC_MIN & " and " & Yld_FC_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Yld_FC = value
            End If
        End Set
    End Property
    Public Property Yld_NFC() As Single
        Get
            Return _Yld_NFC
        End Get
        Set(ByVal value As Single)
            If value < Yld_NFC_MIN Or value > Yld_NFC_MAX Then
                ErrorMsg = "Invalid Yld_NFC Value" & vbNewLine
                ErrorMsg &= "Yld_NFC must be between " & Yld_NFC_MIN & " and " & Yld_NFC_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Yld_NFC = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The four N_ constants are each checked only against their own bounds. No setter here
    ''' compares them with each other, so any combination inside the separate ranges is stored.
    ''' </summary>
    Public Property N_Tissue_Constant() As Single
        Get
            Return _N_Tissue_Constant
        End Get
        Set(ByVal value As Single)
            If value < N_Tissue_Constant_MIN Or value > N_Tissue_Constant_MAX Then
                ErrorMsg = "Invalid N_Tissue_Constant Value" & vbNewLine
                ErrorMsg &= "N_Tissue_Constant must be between " & N_Tissue_Constant_MIN & " and " & N_Tissue_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _N_Tissue_Constant = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A rejected value leaves ErrorMsg holding this property's message. The valid branch never
    ''' clears ErrorMsg, so it can still show an earlier failure after a later assignment succeeds.
    ''' </summary>
    Public Property N_Milk_Constant() As Single
        Get
            Return _N_Milk_Constant
        End Get
        Set(ByVal value As Single)
            If value < N_Milk_Constant_MIN Or value > N_Milk_Constant_MAX Then
                ErrorMsg = "Invalid N_Milk_Constant Value" & vbNewLine
                ErrorMsg &= "N_Milk_Constant must be between " & N_Milk_Constant_MIN & " and " & N_Milk_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _N_Milk_Constant = value
            End If
        End Set
    End Property

    Public Property N_Feed_Constant() As Single
        Get
            Return _N_Feed_Constant
        End Get
        Set(ByVal value As Single)
            If value < N_Feed_Constant_MIN Or value > N_Feed_Constant_MAX Then
                ErrorMsg = "Invalid N_Feed_Constant Value" & vbNewLine
                ErrorMsg &= "N_Feed_Constant must be between " & N_Feed_Constant_MIN & " and " & N_Feed_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _N_Feed_Constant = value
            End If
        End Set
    End Property

    Public Property N_Micro_Constant() As Single
        Get
            Return _N_Micro_Constant
        End Get
        Set(ByVal value As Single)
            If value < N_Micro_Constant_MIN Or value > N_Micro_Constant_MAX Then
                ErrorMsg = "Invalid N_Micro_Constant Value" & vbNewLine
                ErrorMsg &= "N_Micro_Constant must be between " & N_Micro_Constant_MIN & " and " & N_Micro_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _N_Micro_Constant = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Protein_B3_kd is stored as text with no check, unlike the numeric constants around it.
    ''' </summary>
    Public Property Protein_B3_kd() As String
        Get
            Return _Protein_B3_kd
        End Get
        Set(ByVal value As String)
            _Protein_B3_kd = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same inclusive-range rule; a value equal to Feed_ID_Ash_MIN or Feed_ID_Ash_MAX
    ''' is accepted.
    ''' </summary>
    Public Property Feed_ID_Ash() As Single
        Get
            Return _Feed_ID_Ash
        End Get
        Set(ByVal value As Single)
            If value < Feed_ID_Ash_MIN Or value > Feed_ID_Ash_MAX Then
                ErrorMsg = "Invalid Feed_ID_Ash Value" & vbNewLine
                ErrorMsg &= "Feed_ID_Ash must be between " & Feed_ID_Ash_MIN & " and " & Feed_ID_Ash_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Feed_ID_Ash = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fat_TDN_Constant uses its own bounds and is independent of the FC_Fat and FC_ID_Fat values
    ''' further down.
    ''' </summary>
    Public Property Fat_TDN_Constant() As Single
        Get
            Return _Fat_TDN_Constant
        End Get
        Set(ByVal value As Single)
            If value < Fat_TDN_Constant_MIN Or value > Fat_TDN_Constant_MAX Then
                ErrorMsg = "Invalid Fat_TDN_Constant Value" & vbNewLine
                ErrorMsg &= "Fat_TDN_Constant must be between " & Fat_TDN_Constant_MIN & " and " & Fat_TDN_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Fat_TDN_Constant = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The energy constants from here to NE_Lact_Constant each use their own bounds. No setter
    ''' reads another one, so raising one does not adjust the others.
    ''' </summary>
    Public Property DE_Constant() As Single
        Get
            Return _DE_Constant
        End Get
        Set(ByVal value As Single)
            If value < DE_Constant_MIN Or value > DE_Constant_MAX Then
                ErrorMsg = "Invalid DE_Constant Value" & vbNewLine
                ErrorMsg &= "DE_Constant must be between " & DE_Constant_MIN & " and " & DE_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _DE_Constant = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The non-dairy and dairy ME constants are separate fields, each with its own bounds. Setting
    ''' one never changes the other, and which one a calculation uses is decided outside these
    ''' setters.
    ''' </summary>
    Public Property ME_Lact_NonDairy_Constant() As Single
        Get
            Return _ME_Lact_NonDairy_Constant
        End Get
        Set(ByVal value As Single)
            If value < ME_Lact_NonDairy_Constant_MIN Or value > ME_Lact_NonDairy_Constant_MAX Then
                ErrorMsg = "Invalid ME_Lact_NonDairy_Constant Value" & vbNewLine
                ErrorMsg &= "ME_Lact_NonDairy_Constant must be between " & ME_Lact_NonDairy_Constant_MIN & " and " & ME_Lact_NonDairy_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ME_Lact_NonDairy_Constant = value
            End If
        End Set
    End Property
    Public Property ME_Lact_Dairy_Constant() As Single
        Get
            Return _ME_Lact_Dairy_Constant
        End Get
        Set(ByVal value As Single)
            If value < ME_Lact_Dairy_Constant_MIN Or value > ME_Lact_Dairy_Constant_MAX Then
                ErrorMsg = "Invalid ME_Lact_Dairy_Constant Value" & vbNewLine
                ErrorMsg &= "ME_Lact_Dairy_Constant must be between " & ME_Lact_Dairy_Constant_MIN & " and " & ME_Lact_Dairy_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _ME_Lact_Dairy_Constant = value
            End If
        End Set
    End Property
    Public Property NE_Lact_Constant() As Single
        Get
            Return _NE_Lact_Constant
        End Get
        Set(ByVal value As Single)
            If value < NE_Lact_Constant_MIN Or value > NE_Lact_Constant_MAX Then
                ErrorMsg = "Invalid NE_Lact_Constant Value" & vbNewLine
                ErrorMsg &= "NE_Lact_Constant must be between " & NE_Lact_Constant_MIN & " and " & NE_Lact_Constant_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NE_Lact_Constant = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The FC_ properties from here to FC_Ash are each validated alone. No setter checks that they
    ''' add up to any total, so a set that passes every range can still be inconsistent as a whole.
    ''' </summary>
    Public Property FC_CP() As Single
        Get
            Return _FC_CP
        End Get
        Set(ByVal value As Single)
            If value < FC_CP_MIN Or value > FC_CP_MAX Then
                ErrorMsg = "Invalid FC_CP Value" & vbNewLine
                ErrorMsg &= "FC_CP must be between " & FC_CP_MIN & " and " & FC_CP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_CP = value
            End If
        End Set
    End Property
    Public Property FC_TP() As Single
        Get
            Return _FC_TP
        End Get
        Set(ByVal value As Single)
            If value < FC_TP_MIN Or value > FC_TP_MAX Then
                ErrorMsg = "Invalid FC_TP Value" & vbNewLine
                ErrorMsg &= "FC_TP must be between " & FC_TP_MIN & " and " & FC_TP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_TP = value
            End If
        End Set
    End Property
    Public Property FC_CW() As Single
        Get
            Return _FC_CW
        End Get
        Set(ByVal value As Single)
            If value < FC_CW_MIN Or value > FC_CW_MAX Then
                ErrorMsg = "Invalid FC_CW Value" & vbNewLine
                ErrorMsg &= "FC_CW must be between " & FC_CW_MIN & " and " & FC_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_CW = value
            End If
        End Set
    End Property
    Public Property FC_NA() As Single
        Get
            Return _FC_NA
        End Get
        Set(ByVal value As Single)
            If value < FC_NA_MIN Or value > FC_NA_MAX Then
                ErrorMsg = "Invalid FC_NA Value" & vbNewLine
                ErrorMsg &= "FC_NA must be between " & FC_NA_MIN & " and " & FC_NA_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_NA = value
            End If
        End Set
    End Property
    Public Property FC_Sugar() As Single
        Get
            Return _FC_Sugar
        End Get
        Set(ByVal value As Single)
            If value < FC_Sugar_MIN Or value > FC_Sugar_MAX Then
                ErrorMsg = "Invalid FC_Sugar Value" & vbNewLine
                ErrorMsg &= "FC_Sugar must be between " & FC_Sugar_MIN & " and " & FC_Sugar_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_Sugar = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The bounds are compared against the Single as given. A value just past a bound is rejected
    ''' even if it would round to the bound when displayed.
    ''' </summary>
    Public Property FC_StarchLike() As Single
        Get
            Return _FC_StarchLike
        End Get
        Set(ByVal value As Single)
            If value < FC_StarchLike_MIN Or value > FC_StarchLike_MAX Then
                ErrorMsg = "Invalid FC_StarchLike Value" & vbNewLine
                ErrorMsg &= "FC_StarchLike must be between " & FC_StarchLike_MIN & " and " & FC_StarchLike_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_StarchLike = value
            End If
        End Set
    End Property
    Public Property FC_CHO() As Single
        Get
            Return _FC_CHO
        End Get
        Set(ByVal value As Single)
            If value < FC_CHO_MIN Or value > FC_CHO_MAX Then
                ErrorMsg = "Invalid FC_CHO Value" & vbNewLine
                ErrorMsg &= "FC_CHO must be between " & FC_CHO_MIN & " and " & FC_CHO_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_CHO = value
            End If
        End Set
    End Property
    Public Property FC_Fat() As Single
        Get
            Return _FC_Fat
        End Get
        Set(ByVal value As Single)
            If value < FC_Fat_MIN Or value > FC_Fat_MAX Then
                ErrorMsg = "Invalid FC_Fat Value" & vbNewLine
                ErrorMsg &= "FC_Fat must be between " & FC_Fat_MIN & " and " & FC_Fat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_Fat = value
            End If
        End Set
    End Property
    Public Property FC_Ash() As Single
        Get
            Return _FC_Ash
        End Get
        Set(ByVal value As Single)
            If value < FC_Ash_MIN Or value > FC_Ash_MAX Then
                ErrorMsg = "Invalid FC_Ash Value" & vbNewLine
                ErrorMsg &= "FC_Ash must be between " & FC_Ash_MIN & " and " & FC_Ash_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_Ash = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The FC_ID_ properties follow the same per-property check. Each is independent of the FC_
    ''' property with the matching suffix, so changing FC_Fat leaves FC_ID_Fat untouched.
    ''' </summary>
    Public Property FC_ID_TP() As Single
        Get
            Return _FC_ID_TP
        End Get
        Set(ByVal value As Single)
            If value < FC_ID_TP_MIN Or value > FC_ID_TP_MAX Then
                ErrorMsg = "Invalid FC_ID_TP Value" & vbNewLine
                ErrorMsg &= "FC_ID_TP must be between " & FC_ID_TP_MIN & " and " & FC_ID_TP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_TP = value
            End If
        End Set
    End Property
    Public Property FC_ID_BNA() As Single
        Get
            Return _FC_ID_BNA
        End Get
        Set(ByVal value As Single)
            If value < FC_ID_BNA_MIN Or value > FC_ID_BNA_MAX Then
                ErrorMsg = "Invalid FC_ID_BNA Value" & vbNewLine
                ErrorMsg &= "FC_ID_BNA must be between " & FC_ID_BNA_MIN & " and " & FC_ID_BNA_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_BNA = value
            End If
        End Set
    End Property
    Public Property FC_ID_CW() As Single
        Get
            Return _FC_ID_CW
        End Get
        Set(ByVal value As Single)
            If value < FC_ID_CW_MIN Or value > FC_ID_CW_MAX Then
                ErrorMsg = "Invalid FC_ID_CW Value" & vbNewLine
                ErrorMsg &= "FC_ID_CW must be between " & FC_ID_CW_MIN & " and " & FC_ID_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_CW = value
            End If
        End Set
    End Property
    Public Property FC_ID_CHO() As Single
        Get
            Return _FC_ID_CHO
        End Get
        Set(ByVal value As Single)
            If value < FC_ID_CHO_MIN Or value > FC_ID_CHO_MAX Then
                ErrorMsg = "Invalid FC_ID_CHO Value" & vbNewLine
                ErrorMsg &= "FC_ID_CHO must be between " & FC_ID_CHO_MIN & " and " & FC_ID_CHO_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_CHO = value
            End If
        End Set
    End Property
    Public Property FC_ID_Fat() As Single
        Get
            Return _FC_ID_Fat
        End Get
        Set(ByVal value As Single)
            If value < FC_ID_Fat_MIN Or value > FC_ID_Fat_MAX Then
                ErrorMsg = "Invalid FC_ID_Fat Value" & vbNewLine
                ErrorMsg &= "FC_ID_Fat must be between " & FC_ID_Fat_MIN & " and " & FC_ID_Fat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_Fat = value
            End If
        End Set
    End Property
    Public Property FC_ID_Ash() As Single
        Get
            Return _FC_ID_Ash
        End Get
        Set(ByVal value As Single)
            If value < FC_ID_Ash_MIN Or value > FC_ID_Ash_MAX Then
                ErrorMsg = "Invalid FC_ID_Ash Value" & vbNewLine
                ErrorMsg &= "FC_ID_Ash must be between " & FC_ID_Ash_MIN & " and " & FC_ID_Ash_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _FC_ID_Ash = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The NFC_ properties repeat the FC_ set with their own _MIN/_MAX pairs. The two sets are
    ''' never compared, so the same component may hold different values in each.
    ''' </summary>
    Public Property NFC_CP() As Single
        Get
            Return _NFC_CP
        End Get
        Set(ByVal value As Single)
            If value < NFC_CP_MIN Or value > NFC_CP_MAX Then
                ErrorMsg = "Invalid NFC_CP Value" & vbNewLine
                ErrorMsg &= "NFC_CP must be between " & NFC_CP_MIN & " and " & NFC_CP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_CP = value
            End If
        End Set
    End Property
    Public Property NFC_TP() As Single
        Get
            Return _NFC_TP
        End Get
        Set(ByVal value As Single)
            If value < NFC_TP_MIN Or value > NFC_TP_MAX Then
                ErrorMsg = "Invalid NFC_TP Value" & vbNewLine
                ErrorMsg &= "NFC_TP must be between " & NFC_TP_MIN & " and " & NFC_TP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_TP = value
            End If
        End Set
    End Property
    Public Property NFC_CW() As Single
        Get
            Return _NFC_CW
        End Get
        Set(ByVal value As Single)
            If value < NFC_CW_MIN Or value > NFC_CW_MAX Then
                ErrorMsg = "Invalid NFC_CW Value" & vbNewLine
                ErrorMsg &= "NFC_CW must be between " & NFC_CW_MIN & " and " & NFC_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_CW = value
            End If
        End Set
    End Property
    Public Property NFC_NA() As Single
        Get
            Return _NFC_NA
        End Get
        Set(ByVal value As Single)
            If value < NFC_NA_MIN Or value > NFC_NA_MAX Then
                ErrorMsg = "Invalid NFC_NA Value" & vbNewLine
                ErrorMsg &= "NFC_NA must be between " & NFC_NA_MIN & " and " & NFC_NA_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_NA = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Like every validated setter here, this one throws on a bad value instead of clamping it. A
    ''' caller that wants to keep going must catch the ApplicationException itself, and the stored
    ''' value stays at its last accepted setting.
    ''' </summary>
    Public Property NFC_Sugar() As Single
        Get
            Return _NFC_Sugar
        End Get
        Set(ByVal value As Single)
            If value < NFC_Sugar_MIN Or value > NFC_Sugar_MAX Then
                ErrorMsg = "Invalid NFC_Sugar Value" & vbNewLine
                ErrorMsg &= "NFC_Sugar must be between " & NFC_Sugar_MIN & " and " & NFC_Sugar_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _NFC_Sugar = value
            End If
        End Set
    End Property

End Class
