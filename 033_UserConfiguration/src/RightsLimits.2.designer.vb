Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

End Class
