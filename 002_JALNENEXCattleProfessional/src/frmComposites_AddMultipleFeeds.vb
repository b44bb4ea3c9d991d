''' <summary>
''' The dialog for adding several feeds to a mix at once, as the mixes and composites screens
''' declare it; neither screen opens it or uses any of its members.
''' </summary>
Public Class frmComposites_AddMultipleFeeds
    Inherits Form
End Class
