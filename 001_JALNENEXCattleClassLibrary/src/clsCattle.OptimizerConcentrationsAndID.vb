' Holds the animal's optimizer concentration results, each in a private Hashtable keyed by a
' string. Each result can be read as the whole table or as one Single looked up by key. The keyed
' overloads read the same tables that the parameterless ones return, so whatever code in the class
' fills those tables decides which keys exist. The animal's text identity is built from its
' location and name, and Has_Calf_Liquid_Feed walks the current ration, handing composites their
' own check, to report whether any calf liquid feed is in it.
Partial Public Class clsCattle
#Region "Ration"
    Public ReadOnly Property Opt_NEl_Conc(ByVal X As String) As Single
        Get
            ' If the key is not in the table, Hashtable.Item returns Nothing, and the implicit
            ' conversion to Single turns that into 0. An unknown key therefore reads as a zero
            ' concentration instead of failing, but a table that was never created throws here.
            Return _Opt_NEl_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_MET_Conc() As System.Collections.Hashtable
        Get
            ' Returns the live table itself. ReadOnly only stops the property from being
            ' reassigned, so a caller that adds or changes entries also changes what the keyed
            ' overload below reports.
            Return _Opt_MET_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_MET_Conc(ByVal X As String) As Single
        Get
            ' Works the same way as the other keyed overloads: a missing key comes back as 0 and a
            ' missing table throws.
            Return _Opt_MET_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_LYS_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_LYS_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_LYS_Conc(ByVal X As String) As Single
        Get
            Return _Opt_LYS_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_ARG_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_ARG_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_ARG_Conc(ByVal X As String) As Single
        Get
            Return _Opt_ARG_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_THR_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_THR_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_THR_Conc(ByVal X As String) As Single
        Get
            Return _Opt_THR_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_LEU_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_LEU_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_LEU_Conc(ByVal X As String) As Single
        Get
            Return _Opt_LEU_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_ILE_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_ILE_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_ILE_Conc(ByVal X As String) As Single
        Get
            Return _Opt_ILE_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_VAL_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_VAL_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_VAL_Conc(ByVal X As String) As Single
        Get
            Return _Opt_VAL_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_HIS_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_HIS_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_HIS_Conc(ByVal X As String) As Single
        Get
            Return _Opt_HIS_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_PHE_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_PHE_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_PHE_Conc(ByVal X As String) As Single
        Get
            Return _Opt_PHE_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_TRP_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_TRP_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_TRP_Conc(ByVal X As String) As Single
        Get
            Return _Opt_TRP_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_MP_Feed_Conc() As System.Collections.Hashtable
        Get
            ' The protein and fermentation tables below follow the same pattern as the amino acid
            ' tables: one Hashtable per quantity and one Single per key.
            Return _Opt_MP_Feed_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_MP_Feed_Conc(ByVal X As String) As Single
        Get
            Return _Opt_MP_Feed_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_MP_Bact_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_MP_Bact_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_MP_Bact_Conc(ByVal X As String) As Single
        Get
            Return _Opt_MP_Bact_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_NH3_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_NH3_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_NH3_Conc(ByVal X As String) As Single
        Get
            Return _Opt_NH3_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_Ferm_CHO_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_Ferm_CHO_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_Ferm_CHO_Conc(ByVal X As String) As Single
        Get
            Return _Opt_Ferm_CHO_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_Ferm_Fiber_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_Ferm_Fiber_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_Ferm_Fiber_Conc(ByVal X As String) As Single
        Get
            Return _Opt_Ferm_Fiber_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_Ferm_Starch_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_Ferm_Starch_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_Ferm_Starch_Conc(ByVal X As String) As Single
        Get
            Return _Opt_Ferm_Starch_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_Ferm_Sugar_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_Ferm_Sugar_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_Ferm_Sugar_Conc(ByVal X As String) As Single
        Get
            Return _Opt_Ferm_Sugar_Conc.Item(X)
        End Get
    End Property

    Public ReadOnly Property Opt_Ferm_Sol_Fiber_Conc() As System.Collections.Hashtable
        Get
            Return _Opt_Ferm_Sol_Fiber_Conc
        End Get
    End Property
    Public ReadOnly Property Opt_Ferm_Sol_Fiber_Conc(ByVal X As String) As Single
        Get
            Return _Opt_Ferm_Sol_Fiber_Conc.Item(X)
        End Get
    End Property
#End Region

    Public ReadOnly Property ID() As String
        Get
            ' Joins the location and the name with a dot, so location "Pen1" and name "Cow7" give
            ' the ID "Pen1.Cow7". Cattle_Match depends on this exact format.
            Return Location & "." & Name
        End Get
    End Property
    Public ReadOnly Property Cattle_Match(ByVal LName As String, ByVal CName As String) As Boolean
        Get
            ' Rebuilds an ID from the given location and cattle names in the same dot-joined form
            ' and compares it as a string with this animal's ID. For example, "Pen1" and "Cow7"
            ' match the ID shown above.
            Return ID = LName & "." & CName
        End Get
    End Property

    Public ReadOnly Property Has_Calf_Liquid_Feed() As Boolean
        Get
            ' No ration, or a ration with an empty feed list, gives False. If Feeds is Nothing,
            ' the getter reaches its end without a Return, and VB then returns the Boolean
            ' default, which is False.
            If Not IsNothing(Ration) Then
                If Not IsNothing(Ration.Feeds) Then
                    If Ration.Feeds.Count > 0 Then
                        ' Reads positions 0 through Feeds.Count - 1 through the ration's default
                        ' indexer, so the loop relies on that indexer holding the same items that
                        ' Feeds counts.
                        For feed As Integer = 0 To Ration.Feeds.Count - 1
                            ' A plain feed counts only when its FeedType equals the exact text
                            ' "Calf Liquid Feed". A composite is asked through its own
                            ' Has_Calf_Liquid_Feed, and items of any other type are skipped.
                            If TypeOf Ration(feed) Is clsFeed Then
                                ' Returns True at the first match, so later feeds are not
                                ' examined.
                                If CType(Ration(feed), clsFeed).FeedType = "Calf Liquid Feed" Then Return True
                            ElseIf TypeOf Ration(feed) Is clsComposite Then
                                If CType(Ration(feed), clsComposite).Has_Calf_Liquid_Feed() Then Return True
                            End If
                        Next feed
                        ' Reached only when the loop finished without finding a match.
                        Return False
                    Else
                        Return False
                    End If
                End If
            Else
                Return False
            End If
        End Get
    End Property

End Class
