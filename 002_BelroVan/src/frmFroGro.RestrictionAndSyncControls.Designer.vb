Imports C1.Win.C1FlexGrid

Partial Class frmFroGro
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnBWGroupInfo2 As System.Windows.Forms.Button
    Friend WithEvents grdRestrictions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnSyncGroup As System.Windows.Forms.Button
    Friend WithEvents btnRemoveCRSCode As System.Windows.Forms.Button
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents pbLORDATIXLookup As System.Windows.Forms.Button

End Class
