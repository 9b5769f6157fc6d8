Partial Class RightsLimits
    Inherits GUI.cmpUserControl

End Class
