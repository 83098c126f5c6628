' The grid the activity-log forms place on themselves; they use only what DataGridView offers.
Public Class CustomGrid
    Inherits DataGridView
End Class
