''' <summary>
''' The preview window every report is shown in. The report code fills Doc (after Doc.Clear) and
''' reads the logos from picLogo and picSecondaryLogo; PrintPreview shows Doc.
''' </summary>
Public Class frmReport

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Report") & " "
        Me.Font = My.Settings.ProgramFont
    End Sub

End Class
