''' <summary>
''' Holds one feed's identity (Name, Source, SourceID, Mill_ID), its type, its Matching_Feed_ID and
''' Comp_ID links, two protection flags, Forage, ten values from Met through Trp, and three
''' Prot_B*_kd values. The four constructors fill the same fields from different inputs: explicit
''' values, a single feed ID passed through the module's Get helpers, a library clsFeed, or another
''' instance with optional string overrides. ID hands the four identity parts to GetFeedID, so the
''' key always reflects the fields as they currently stand.
''' </summary>
Public Class clsFeed_AA_Values
    Public Name As String
    Public Source As String
    Public SourceID As String
    Public Mill_ID As String
    Public FeedType As String
    Public Matching_Feed_ID As String
    Public Comp_ID As String

    Public Pwd_Protected As Boolean
    Public Unlockable As Boolean

    Public Forage As Single
    Public Met As Single
    Public Lys As Single
    Public Arg As Single
    Public Thr As Single
    Public Leu As Single
    Public Ile As Single
    Public Val As Single
    Public His As Single
    Public Phe As Single
    Public Trp As Single

    Public Prot_B1_kd As Single
    Public Prot_B2_kd As Single
    Public Prot_B3_kd As Single

    Public Sub New(Name As String, Source As String, SourceID As String, Mill_ID As String,
                   FeedType As String, Matching_Feed_ID As String, Comp_ID As String,
                   Pwd_Protected As Boolean, Unlockable As Boolean,
                   Forage As Single, Met As Single, Lys As Single, Arg As Single, Thr As Single,
                   Leu As Single, Ile As Single, Val As Single, His As Single, Phe As Single,
                   Trp As Single,
                   Prot_B1_kd As Single, Prot_B2_kd As Single, Prot_B3_kd As Single)

        Me.Name = Name
        Me.Source = Source
        Me.SourceID = SourceID
        Me.Mill_ID = Mill_ID

        Me.FeedType = FeedType
        Me.Matching_Feed_ID = Matching_Feed_ID
        Me.Comp_ID = Comp_ID

        Me.Pwd_Protected = Pwd_Protected
        Me.Unlockable = Unlockable

        Me.Forage = Forage
        Me.Met = Met
        Me.Lys = Lys
        Me.Arg = Arg
        Me.Thr = Thr
        Me.Leu = Leu
        Me.Ile = Ile
        Me.Val = Val
        Me.His = His
        Me.Phe = Phe
        Me.Trp = Trp

        Me.Prot_B1_kd = Prot_B1_kd
        Me.Prot_B2_kd = Prot_B2_kd
        Me.Prot_B3_kd = Prot_B3_kd

    End Sub

    ''' <summary>
    ''' The parameter order differs from the first constructor: FeedType comes after Unlockable
    ''' here. The four identity parts are each derived from the same FeedID by GetFeedName,
    ''' GetSource, GetSourceID and GetMill_ID. A positional call copied from the other overload
    ''' would therefore put values in the wrong fields.
    ''' </summary>
    Public Sub New(FeedID As String, Matching_Feed_ID As String, Comp_ID As String,
                   Pwd_Protected As Boolean, Unlockable As Boolean,
                   FeedType As String,
                   Forage As Single, Met As Single, Lys As Single, Arg As Single, Thr As Single,
                   Leu As Single, Ile As Single, Val As Single, His As Single, Phe As Single,
                   Trp As Single,
                   Prot_B1_kd As Single, Prot_B2_kd As Single, Prot_B3_kd As Single)

        Me.Name = GetFeedName(FeedID)
        Me.Source = GetSource(FeedID)
        Me.SourceID = GetSourceID(FeedID)
        Me.Mill_ID = GetMill_ID(FeedID)

        Me.FeedType = FeedType
        Me.Matching_Feed_ID = Matching_Feed_ID
        Me.Comp_ID = Comp_ID

        Me.Pwd_Protected = Pwd_Protected
        Me.Unlockable = Unlockable

        Me.Forage = Forage
        Me.Met = Met
        Me.Lys = Lys
        Me.Arg = Arg
        Me.Thr = Thr
        Me.Leu = Leu
        Me.Ile = Ile
        Me.Val = Val
        Me.His = His
        Me.Phe = Phe
        Me.Trp = Trp

        Me.Prot_B1_kd = Prot_B1_kd
        Me.Prot_B2_kd = Prot_B2_kd
        Me.Prot_B3_kd = Prot_B3_kd

    End Sub

    ''' <summary>
    ''' Matching_Feed_ID, Comp_ID and Pwd_Protected come from the arguments, not from Fd. Leaving
    ''' them out gives empty links and an unprotected entry, whatever Fd holds. Unlockable,
    ''' FeedType, the identity parts and every numeric value are taken from Fd.
    ''' </summary>
    Public Sub New(Fd As JALNENEX.Cattle_Class_Library.clsFeed,
                   Optional Matching_Feed_ID As String = "", Optional Comp_ID As String = "",
                   Optional Pwd_Protected As Boolean = False)

        With Fd
            Me.Name = .Name
            Me.Source = .Source
            Me.SourceID = .SourceID
            Me.Mill_ID = .Mill_ID

            Me.FeedType = .FeedType
            Me.Matching_Feed_ID = Matching_Feed_ID
            Me.Comp_ID = Comp_ID

            Me.Pwd_Protected = Pwd_Protected
            Me.Unlockable = .Unlockable

            Me.Forage = .Forage
            Me.Met = .Met
            Me.Lys = .Lys
            Me.Arg = .Arg
            Me.Thr = .Thr
            Me.Leu = .Leu
            Me.Ile = .Ile
            Me.Val = .Val
            Me.His = .His
            Me.Phe = .Phe
            Me.Trp = .Trp

            Me.Prot_B1_kd = .Prot_B1_kd
            Me.Prot_B2_kd = .Prot_B2_kd
            Me.Prot_B3_kd = .Prot_B3_kd
        End With

    End Sub

    ''' <summary>
    ''' Builds a copy in which each non-empty string argument replaces the matching field. An empty
    ''' argument keeps the source's value, so a field cannot be cleared this way. Under VB string
    ''' comparison, passing Nothing also keeps the source's value.
    ''' </summary>
    Public Sub New(AA_Vals As clsFeed_AA_Values,
                   Optional Name As String = "", Optional Source As String = "", Optional SourceID As String = "",
                   Optional Mill_ID As String = "",
                   Optional Matching_Feed_ID As String = "", Optional Comp_ID As String = "")

        With AA_Vals

            ' For example, if the source's Name is X, passing "" gives X and passing Y gives Y.
            ' The five string checks below follow the same rule.
            If Name = "" Then
                Me.Name = .Name
            Else
                Me.Name = Name
            End If

            If Source = "" Then
                Me.Source = .Source
            Else
                Me.Source = Source
            End If

            If SourceID = "" Then
                Me.SourceID = .SourceID
            Else
                Me.SourceID = SourceID
            End If

            If Mill_ID = "" Then
                Me.Mill_ID = .Mill_ID
            Else
                Me.Mill_ID = Mill_ID
            End If

            ' FeedType, both flags and every numeric value are always copied unchanged; only the
            ' six identity and link strings can be overridden.
            Me.FeedType = .FeedType

            If Matching_Feed_ID = "" Then
                Me.Matching_Feed_ID = .Matching_Feed_ID
            Else
                Me.Matching_Feed_ID = Matching_Feed_ID
            End If

            If Comp_ID = "" Then
                Me.Comp_ID = .Comp_ID
            Else
                Me.Comp_ID = Comp_ID
            End If

            Me.Pwd_Protected = .Pwd_Protected
            Me.Unlockable = .Unlockable

            Me.Forage = .Forage
            Me.Met = .Met
            Me.Lys = .Lys
            Me.Arg = .Arg
            Me.Thr = .Thr
            Me.Leu = .Leu
            Me.Ile = .Ile
            Me.Val = .Val
            Me.His = .His
            Me.Phe = .Phe
            Me.Trp = .Trp

            Me.Prot_B1_kd = .Prot_B1_kd
            Me.Prot_B2_kd = .Prot_B2_kd
            Me.Prot_B3_kd = .Prot_B3_kd
        End With

    End Sub

    ''' <summary>
    ''' Recomputed on each call from the current identity fields, so changing Name, Source, SourceID
    ''' or Mill_ID after construction changes the key returned.
    ''' </summary>
    Public Function ID() As String
        Return GetFeedID(Name, Source, SourceID, Mill_ID)
    End Function


End Class
