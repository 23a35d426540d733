' Stand-in for DevExpress.XtraTab.XtraTabPage: a WinForms TabPage with the appearance settings the designers set.
Namespace DevExpress.XtraTab

    Public Class XtraTabPage
        Inherits TabPage

        Public ReadOnly Property Appearance As New PageAppearance
    End Class

    Public Class PageAppearance
        Public ReadOnly Property Header As New DevExpress.Utils.AppearanceObject
    End Class

End Namespace
