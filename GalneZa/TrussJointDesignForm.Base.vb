Imports JalmeTra
Imports Steel
Imports ZenneVan


Partial Public Class TrussJointDesignForm
    Inherits System.Windows.Forms.UserControl


#Region "Component Designer generated code"

#End Region

End Class
