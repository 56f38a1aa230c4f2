Partial Public Class ComponentData

    Inherits System.Windows.Window

End Class
