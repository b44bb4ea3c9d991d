''' <summary>
''' Fd is a value-type record for one feed, holding its identity, pricing, locking, inventory, lab
''' and alternate-ID data. The four-part constructor builds a new record with fixed defaults. The
''' string-ID constructor first splits an ID into its parts and then passes them to that
''' constructor. The copy constructor duplicates an existing record and can swap in identity parts
''' taken from a new ID. ID joins the identity parts back into a single hyphenated key. Because Fd
''' is a Structure, every assignment or argument pass makes an independent copy.
''' </summary>
Public Structure Fd
    Dim Name As String
    Dim Source As String
    Dim SourceID As String
    Dim Mill_ID As String
    Dim FeedType As String
    Dim IsComposite As Boolean
    Dim Has_PwdProtected_Feeds As Boolean
    Dim WorkingPrice As Single
    Dim IWP As Boolean
    Dim Display_Formula As Boolean
    Dim Unlockable As Boolean
    Dim LastUpdateDate As Date
    Dim LastEditedBy As String
    Dim Price_LastUpdateDate As Date
    Dim AvailableInMill As Boolean
    Dim Density As Single
    Dim PWD As String
    Dim Locked As Boolean
    Dim Purchased As Boolean
    Dim InventoryAmount As Single
    Dim InventoryDays As Integer
    Dim ShrinkPercentage As Single
    Dim MinPercentageUsed As Single
    Dim Notes As String
    Dim Lab As String
    Dim LabSampleID As String
    Dim LabSubmissionDate As Date
    Dim TAG_ID As String
    Dim Alt_ID_1 As String
    Dim Alt_ID_2 As String
    Dim Alt_ID_3 As String
    Dim Alt_ID_4 As String
    Dim Product_Type As String


    ''' <summary>
    ''' Only the four identity parts come from the caller. Every other field starts at a fixed
    ''' default, and LastEditedBy is read from the user settings when the record is created.
    ''' </summary>
    Sub New(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        Me.Name = Name
        Me.Source = Source
        Me.SourceID = SourceID
        Me.Mill_ID = Mill_ID
        FeedType = "Grain Type Forage"
        IsComposite = False
        Has_PwdProtected_Feeds = False
        WorkingPrice = 0
        IWP = True
        Display_Formula = True
        Unlockable = True
        ' Both dates are set to the creation day here. The copy constructor keeps the source
        ' record's dates instead.
        LastUpdateDate = Today
        LastEditedBy = My.Settings.UserName
        Price_LastUpdateDate = Today
        PWD = ""
        Locked = False
        Purchased = False
        InventoryAmount = 0
        InventoryDays = 0
        ShrinkPercentage = 0
        MinPercentageUsed = 0
        Notes = ""
        Lab = ""
        LabSampleID = ""
        LabSubmissionDate = #1/1/1900#
        TAG_ID = ""
        Alt_ID_1 = ""
        Alt_ID_2 = ""
        Alt_ID_3 = ""
        Alt_ID_4 = ""
        Product_Type = "Supplement"
    End Sub
    Public Sub New(ByVal ID As String)
        ' The identity parts are derived from ID by the Get* helpers before chaining. The record
        ' therefore gets the same defaults as one built from explicit parts.
        Me.New(GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID))
    End Sub
    ''' <summary>
    ''' With newID left empty, all four identity parts are copied from curFd, and the result is a
    ''' field-for-field duplicate.
    ''' </summary>
    Public Sub New(ByVal curFd As Fd, Optional newID As String = "")
        Dim newName As String = ""
        Dim newSource As String = ""
        Dim newSourceID As String = ""
        Dim newMill_ID As String = ""
        If newID <> "" Then
            newName = GetFeedName(newID)
            newSource = GetSource(newID)
            newSourceID = GetSourceID(newID)
            newMill_ID = GetMill_ID(newID)
        End If
        ' Each part is replaced only when the parsed value is non-empty. For example, if newID
        ' yields an empty Mill_ID, the old Mill_ID is kept instead of being cleared.
        If newName <> "" Then
            Me.Name = newName
        Else
            Me.Name = curFd.Name
        End If
        If newSource <> "" Then
            Me.Source = newSource
        Else
            Me.Source = curFd.Source
        End If
        If newSourceID <> "" Then
            Me.SourceID = newSourceID
        Else
            Me.SourceID = curFd.SourceID
        End If
        If newMill_ID <> "" Then
            Me.Mill_ID = newMill_ID
        Else
            Me.Mill_ID = curFd.Mill_ID
        End If
        Me.FeedType = curFd.FeedType
        Me.IsComposite = curFd.IsComposite
        Me.Has_PwdProtected_Feeds = curFd.Has_PwdProtected_Feeds
        Me.WorkingPrice = curFd.WorkingPrice
        Me.IWP = curFd.IWP
        Me.Display_Formula = curFd.Display_Formula
        Me.Unlockable = curFd.Unlockable
        Me.LastUpdateDate = curFd.LastUpdateDate
        Me.LastEditedBy = curFd.LastEditedBy
        Me.Price_LastUpdateDate = curFd.Price_LastUpdateDate
        Me.PWD = curFd.PWD
        Me.Locked = curFd.Locked
        Me.Purchased = curFd.Purchased
        Me.InventoryAmount = curFd.InventoryAmount
        Me.InventoryDays = curFd.InventoryDays
        Me.ShrinkPercentage = curFd.ShrinkPercentage
        Me.MinPercentageUsed = curFd.MinPercentageUsed
        Me.Notes = curFd.Notes
        Me.Lab = curFd.Lab
        Me.LabSampleID = curFd.LabSampleID
        Me.LabSubmissionDate = curFd.LabSubmissionDate
        Me.TAG_ID = curFd.TAG_ID
        Me.Alt_ID_1 = curFd.Alt_ID_1
        Me.Alt_ID_2 = curFd.Alt_ID_2
        Me.Alt_ID_3 = curFd.Alt_ID_3
        Me.Alt_ID_4 = curFd.Alt_ID_4
        Me.Product_Type = curFd.Product_Type

    End Sub
    ''' <summary>
    ''' Mill_ID is appended only when it is non-empty. Name "Corn", Source "Lab", SourceID "7" gives
    ''' "Corn-Lab-7", and adding Mill_ID "M1" gives "Corn-Lab-7-M1".
    ''' </summary>
    Public ReadOnly Property ID As String
        Get
            If Mill_ID = "" Then
                Return Name & "-" & Source & "-" & SourceID
            Else
                Return Name & "-" & Source & "-" & SourceID & "-" & Mill_ID
            End If
        End Get
    End Property

    ''' <summary>
    ''' These setters change only the instance they are called on. Calling them on a copy, such as a
    ''' value read out of a collection, leaves the stored record unchanged.
    ''' </summary>
    Sub SetLocked(Lk As Boolean)
        Locked = Lk
    End Sub
    Sub SetPWD(newPwd As String)
        PWD = newPwd
    End Sub
End Structure
