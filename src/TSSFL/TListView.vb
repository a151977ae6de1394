' The list view of the TSSFL library that SelRes places for the program list.
Namespace TSSFL.UIControl

    Public Class TListView
        Inherits ListView
    End Class

End Namespace
